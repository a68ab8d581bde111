Partial Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim butDetail As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butDetail")
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tabLinzenzAboLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.butAboLizenzdatenAbfragen = New Infragistics.Win.Misc.UltraButton
        Me.butLizenzLeeren = New Infragistics.Win.Misc.UltraButton
        Me.txtName = New System.Windows.Forms.TextBox
        Me.butProxy = New Infragistics.Win.Misc.UltraButton
        Me.butAutomatischeAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLizenzkey = New System.Windows.Forms.TextBox
        Me.butAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.lblOrt = New System.Windows.Forms.Label
        Me.butManuelleAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.txtOrt = New System.Windows.Forms.TextBox
        Me.butClipboardLizenz = New Infragistics.Win.Misc.UltraButton
        Me.lblFreischaltung = New System.Windows.Forms.Label
        Me.lblLizenzkey = New System.Windows.Forms.Label
        Me.txtFreischaltung = New System.Windows.Forms.TextBox
        Me.txtRegistrierung = New System.Windows.Forms.TextBox
        Me.lblRechnerID = New System.Windows.Forms.Label
        Me.lblRegistrierung = New System.Windows.Forms.Label
        Me.lbName = New System.Windows.Forms.Label
        Me.txtIDMachine = New System.Windows.Forms.TextBox
        Me.tabLizenzEinzelLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.butEinzelLizenzdatenAbfragen = New Infragistics.Win.Misc.UltraButton
        Me.butAppLizenzLeeren = New Infragistics.Win.Misc.UltraButton
        Me.txtAppName = New System.Windows.Forms.TextBox
        Me.butAppProxy = New Infragistics.Win.Misc.UltraButton
        Me.butAppAutomatischeAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAppLizenzkey = New System.Windows.Forms.TextBox
        Me.butAppAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.butAppManuelleAktivierung = New Infragistics.Win.Misc.UltraButton
        Me.txtAppOrt = New System.Windows.Forms.TextBox
        Me.butAppClipboardLizenz = New Infragistics.Win.Misc.UltraButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAppFreischaltung = New System.Windows.Forms.TextBox
        Me.txtAppRegistrierung = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAppIDMachine = New System.Windows.Forms.TextBox
        Me.tabGesamtLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label5 = New System.Windows.Forms.Label
        Me.panEinzelplatz = New System.Windows.Forms.Panel
        Me.tabLizenz = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblLizenzAktivierung = New System.Windows.Forms.Label
        Me.panEinzelplatzTop = New System.Windows.Forms.Panel
        Me.butStandardpfad = New Infragistics.Win.Misc.UltraButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSchreibrechte = New System.Windows.Forms.Label
        Me.txtPfad = New System.Windows.Forms.TextBox
        Me.butPfadSuchen = New Infragistics.Win.Misc.UltraButton
        Me.txtLastDBPfad = New System.Windows.Forms.TextBox
        Me.butSchreiben = New Infragistics.Win.Misc.UltraButton
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.optDatenort = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.panServer = New System.Windows.Forms.Panel
        Me.lbltxtPfadOffline = New System.Windows.Forms.Label
        Me.txtPfadServer = New System.Windows.Forms.TextBox
        Me.lblBezeichnung = New System.Windows.Forms.Label
        Me.txtPfadOffline = New System.Windows.Forms.TextBox
        Me.lblExtern = New System.Windows.Forms.Label
        Me.chkOffline = New System.Windows.Forms.CheckBox
        Me.butPfadServerSuchen = New Infragistics.Win.Misc.UltraButton
        Me.butPfadOfflineSuchen = New Infragistics.Win.Misc.UltraButton
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.frmDBEingabe_Fill_Panel = New System.Windows.Forms.Panel
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tabLinzenzAboLizenz.SuspendLayout()
        Me.tabLizenzEinzelLizenz.SuspendLayout()
        Me.tabGesamtLizenz.SuspendLayout()
        Me.panEinzelplatz.SuspendLayout()
        CType(Me.tabLizenz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLizenz.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panEinzelplatzTop.SuspendLayout()
        CType(Me.optDatenort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panServer.SuspendLayout()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        Me.frmDBEingabe_Fill_Panel.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabLinzenzAboLizenz
        '
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butAboLizenzdatenAbfragen)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butLizenzLeeren)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtName)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butProxy)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butAutomatischeAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.Label1)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtLizenzkey)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblOrt)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butManuelleAktivierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtOrt)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.butClipboardLizenz)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblFreischaltung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblLizenzkey)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtFreischaltung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtRegistrierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblRechnerID)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lblRegistrierung)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.lbName)
        Me.tabLinzenzAboLizenz.Controls.Add(Me.txtIDMachine)
        Me.tabLinzenzAboLizenz.Location = New System.Drawing.Point(1, 28)
        Me.tabLinzenzAboLizenz.Name = "tabLinzenzAboLizenz"
        Me.tabLinzenzAboLizenz.Size = New System.Drawing.Size(738, 251)
        '
        'butAboLizenzdatenAbfragen
        '
        Appearance14.Image = My.Resources.Resources.picProtectOkInternet32
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance14.TextHAlignAsString = "Left"
        Appearance14.TextVAlignAsString = "Middle"
        Me.butAboLizenzdatenAbfragen.Appearance = Appearance14
        Me.butAboLizenzdatenAbfragen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAboLizenzdatenAbfragen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAboLizenzdatenAbfragen.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAboLizenzdatenAbfragen.Location = New System.Drawing.Point(554, 28)
        Me.butAboLizenzdatenAbfragen.Name = "butAboLizenzdatenAbfragen"
        Me.butAboLizenzdatenAbfragen.ShowFocusRect = False
        Me.butAboLizenzdatenAbfragen.Size = New System.Drawing.Size(111, 40)
        Me.butAboLizenzdatenAbfragen.TabIndex = 368
        Me.butAboLizenzdatenAbfragen.Text = "Lizenzdaten abfragen"
        Me.butAboLizenzdatenAbfragen.Visible = False
        '
        'butLizenzLeeren
        '
        Appearance15.Image = My.Resources.Resources.picTrashBin32
        Appearance15.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance15.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance15.TextHAlignAsString = "Left"
        Appearance15.TextVAlignAsString = "Middle"
        Me.butLizenzLeeren.Appearance = Appearance15
        Me.butLizenzLeeren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butLizenzLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLizenzLeeren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butLizenzLeeren.Location = New System.Drawing.Point(300, 200)
        Me.butLizenzLeeren.Name = "butLizenzLeeren"
        Me.butLizenzLeeren.ShowFocusRect = False
        Me.butLizenzLeeren.Size = New System.Drawing.Size(128, 40)
        Me.butLizenzLeeren.TabIndex = 360
        Me.butLizenzLeeren.TabStop = False
        Me.butLizenzLeeren.Text = "Lizenz löschen"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(124, 24)
        Me.txtName.MaxLength = 200
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(424, 20)
        Me.txtName.TabIndex = 0
        '
        'butProxy
        '
        Appearance16.Image = My.Resources.Resources.picFirewallInternet32
        Appearance16.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance16.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance16.TextHAlignAsString = "Left"
        Appearance16.TextVAlignAsString = "Middle"
        Me.butProxy.Appearance = Appearance16
        Me.butProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butProxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butProxy.Location = New System.Drawing.Point(164, 200)
        Me.butProxy.Name = "butProxy"
        Me.butProxy.ShowFocusRect = False
        Me.butProxy.Size = New System.Drawing.Size(128, 40)
        Me.butProxy.TabIndex = 358
        Me.butProxy.TabStop = False
        Me.butProxy.Text = "Proxy Einstellungen"
        '
        'butAutomatischeAktivierung
        '
        Appearance17.Image = My.Resources.Resources.picProtectOkInternet32
        Appearance17.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance17.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.butAutomatischeAktivierung.Appearance = Appearance17
        Me.butAutomatischeAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAutomatischeAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAutomatischeAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAutomatischeAktivierung.Location = New System.Drawing.Point(436, 200)
        Me.butAutomatischeAktivierung.Name = "butAutomatischeAktivierung"
        Me.butAutomatischeAktivierung.ShowFocusRect = False
        Me.butAutomatischeAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAutomatischeAktivierung.TabIndex = 9
        Me.butAutomatischeAktivierung.TabStop = False
        Me.butAutomatischeAktivierung.Text = "Automatische Aktivierung"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(124, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 16)
        Me.Label1.TabIndex = 321
        Me.Label1.Text = "Es werden nur die Daten der angezeigten Felder übermittelt!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLizenzkey
        '
        Me.txtLizenzkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtLizenzkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenzkey.Location = New System.Drawing.Point(124, 80)
        Me.txtLizenzkey.MaxLength = 100
        Me.txtLizenzkey.Name = "txtLizenzkey"
        Me.txtLizenzkey.Size = New System.Drawing.Size(424, 20)
        Me.txtLizenzkey.TabIndex = 2
        '
        'butAktivierung
        '
        Appearance18.Image = My.Resources.Resources.butAktivieren
        Appearance18.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance18.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        Me.butAktivierung.Appearance = Appearance18
        Me.butAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAktivierung.Location = New System.Drawing.Point(554, 86)
        Me.butAktivierung.Name = "butAktivierung"
        Me.butAktivierung.ShowFocusRect = False
        Me.butAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAktivierung.TabIndex = 5
        Me.butAktivierung.TabStop = False
        Me.butAktivierung.Text = "Aktivierung erstellen"
        '
        'lblOrt
        '
        Me.lblOrt.BackColor = System.Drawing.Color.Transparent
        Me.lblOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrt.Location = New System.Drawing.Point(38, 49)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(80, 16)
        Me.lblOrt.TabIndex = 293
        Me.lblOrt.Text = "Ort:"
        Me.lblOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butManuelleAktivierung
        '
        Appearance19.Image = My.Resources.Resources.butManuell
        Appearance19.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance19.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance19.TextHAlignAsString = "Left"
        Appearance19.TextVAlignAsString = "Middle"
        Me.butManuelleAktivierung.Appearance = Appearance19
        Me.butManuelleAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butManuelleAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butManuelleAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butManuelleAktivierung.Location = New System.Drawing.Point(554, 132)
        Me.butManuelleAktivierung.Name = "butManuelleAktivierung"
        Me.butManuelleAktivierung.ShowFocusRect = False
        Me.butManuelleAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butManuelleAktivierung.TabIndex = 8
        Me.butManuelleAktivierung.TabStop = False
        Me.butManuelleAktivierung.Text = "Manuelle Aktivierung"
        '
        'txtOrt
        '
        Me.txtOrt.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrt.Location = New System.Drawing.Point(124, 48)
        Me.txtOrt.MaxLength = 100
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(424, 20)
        Me.txtOrt.TabIndex = 1
        '
        'butClipboardLizenz
        '
        Appearance20.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance20.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butClipboardLizenz.Appearance = Appearance20
        Me.butClipboardLizenz.BackColorInternal = System.Drawing.Color.Transparent
        Me.butClipboardLizenz.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butClipboardLizenz.ImageSize = New System.Drawing.Size(24, 24)
        Me.butClipboardLizenz.Location = New System.Drawing.Point(340, 126)
        Me.butClipboardLizenz.Name = "butClipboardLizenz"
        Me.butClipboardLizenz.ShowFocusRect = False
        Me.butClipboardLizenz.Size = New System.Drawing.Size(208, 24)
        Me.butClipboardLizenz.TabIndex = 6
        Me.butClipboardLizenz.TabStop = False
        Me.butClipboardLizenz.Text = "Daten in die Zwischenablage kopieren"
        '
        'lblFreischaltung
        '
        Me.lblFreischaltung.BackColor = System.Drawing.Color.Transparent
        Me.lblFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreischaltung.Location = New System.Drawing.Point(20, 153)
        Me.lblFreischaltung.Name = "lblFreischaltung"
        Me.lblFreischaltung.Size = New System.Drawing.Size(96, 16)
        Me.lblFreischaltung.TabIndex = 320
        Me.lblFreischaltung.Text = "Freischaltung:"
        Me.lblFreischaltung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLizenzkey
        '
        Me.lblLizenzkey.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzkey.Location = New System.Drawing.Point(22, 81)
        Me.lblLizenzkey.Name = "lblLizenzkey"
        Me.lblLizenzkey.Size = New System.Drawing.Size(96, 16)
        Me.lblLizenzkey.TabIndex = 294
        Me.lblLizenzkey.Text = "Lizenzkey:"
        Me.lblLizenzkey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFreischaltung
        '
        Me.txtFreischaltung.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreischaltung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFreischaltung.Location = New System.Drawing.Point(124, 152)
        Me.txtFreischaltung.MaxLength = 100
        Me.txtFreischaltung.Name = "txtFreischaltung"
        Me.txtFreischaltung.Size = New System.Drawing.Size(424, 20)
        Me.txtFreischaltung.TabIndex = 7
        '
        'txtRegistrierung
        '
        Me.txtRegistrierung.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtRegistrierung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegistrierung.Location = New System.Drawing.Point(124, 104)
        Me.txtRegistrierung.MaxLength = 100
        Me.txtRegistrierung.Name = "txtRegistrierung"
        Me.txtRegistrierung.ReadOnly = True
        Me.txtRegistrierung.Size = New System.Drawing.Size(424, 20)
        Me.txtRegistrierung.TabIndex = 3
        Me.txtRegistrierung.TabStop = False
        '
        'lblRechnerID
        '
        Me.lblRechnerID.BackColor = System.Drawing.Color.Transparent
        Me.lblRechnerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRechnerID.Location = New System.Drawing.Point(28, 130)
        Me.lblRechnerID.Name = "lblRechnerID"
        Me.lblRechnerID.Size = New System.Drawing.Size(88, 16)
        Me.lblRechnerID.TabIndex = 307
        Me.lblRechnerID.Text = "Rechner ID:"
        Me.lblRechnerID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRegistrierung
        '
        Me.lblRegistrierung.BackColor = System.Drawing.Color.Transparent
        Me.lblRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistrierung.Location = New System.Drawing.Point(22, 105)
        Me.lblRegistrierung.Name = "lblRegistrierung"
        Me.lblRegistrierung.Size = New System.Drawing.Size(96, 16)
        Me.lblRegistrierung.TabIndex = 295
        Me.lblRegistrierung.Text = "Aktivierung:"
        Me.lblRegistrierung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbName
        '
        Me.lbName.BackColor = System.Drawing.Color.Transparent
        Me.lbName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbName.Location = New System.Drawing.Point(38, 25)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(80, 16)
        Me.lbName.TabIndex = 290
        Me.lbName.Text = "Kundenname:"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIDMachine
        '
        Me.txtIDMachine.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtIDMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDMachine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDMachine.Location = New System.Drawing.Point(124, 128)
        Me.txtIDMachine.MaxLength = 40
        Me.txtIDMachine.Name = "txtIDMachine"
        Me.txtIDMachine.ReadOnly = True
        Me.txtIDMachine.Size = New System.Drawing.Size(128, 20)
        Me.txtIDMachine.TabIndex = 4
        Me.txtIDMachine.TabStop = False
        '
        'tabLizenzEinzelLizenz
        '
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butEinzelLizenzdatenAbfragen)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppLizenzLeeren)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppName)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppProxy)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppAutomatischeAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label2)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppLizenzkey)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label6)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppManuelleAktivierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppOrt)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.butAppClipboardLizenz)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label7)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label8)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppFreischaltung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppRegistrierung)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label9)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label10)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.Label11)
        Me.tabLizenzEinzelLizenz.Controls.Add(Me.txtAppIDMachine)
        Me.tabLizenzEinzelLizenz.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabLizenzEinzelLizenz.Name = "tabLizenzEinzelLizenz"
        Me.tabLizenzEinzelLizenz.Size = New System.Drawing.Size(738, 251)
        '
        'butEinzelLizenzdatenAbfragen
        '
        Appearance6.Image = My.Resources.Resources.picProtectOkInternet32
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butEinzelLizenzdatenAbfragen.Appearance = Appearance6
        Me.butEinzelLizenzdatenAbfragen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butEinzelLizenzdatenAbfragen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butEinzelLizenzdatenAbfragen.ImageSize = New System.Drawing.Size(32, 32)
        Me.butEinzelLizenzdatenAbfragen.Location = New System.Drawing.Point(554, 28)
        Me.butEinzelLizenzdatenAbfragen.Name = "butEinzelLizenzdatenAbfragen"
        Me.butEinzelLizenzdatenAbfragen.ShowFocusRect = False
        Me.butEinzelLizenzdatenAbfragen.Size = New System.Drawing.Size(111, 40)
        Me.butEinzelLizenzdatenAbfragen.TabIndex = 369
        Me.butEinzelLizenzdatenAbfragen.Text = "Lizenzdaten abfragen"
        Me.butEinzelLizenzdatenAbfragen.Visible = False
        '
        'butAppLizenzLeeren
        '
        Appearance7.Image = My.Resources.Resources.picTrashBin32
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.butAppLizenzLeeren.Appearance = Appearance7
        Me.butAppLizenzLeeren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppLizenzLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppLizenzLeeren.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppLizenzLeeren.Location = New System.Drawing.Point(300, 200)
        Me.butAppLizenzLeeren.Name = "butAppLizenzLeeren"
        Me.butAppLizenzLeeren.ShowFocusRect = False
        Me.butAppLizenzLeeren.Size = New System.Drawing.Size(128, 40)
        Me.butAppLizenzLeeren.TabIndex = 360
        Me.butAppLizenzLeeren.TabStop = False
        Me.butAppLizenzLeeren.Text = "Lizenz löschen"
        '
        'txtAppName
        '
        Me.txtAppName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppName.Location = New System.Drawing.Point(124, 24)
        Me.txtAppName.MaxLength = 200
        Me.txtAppName.Name = "txtAppName"
        Me.txtAppName.Size = New System.Drawing.Size(424, 20)
        Me.txtAppName.TabIndex = 0
        '
        'butAppProxy
        '
        Appearance8.Image = My.Resources.Resources.picFirewallInternet32
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.butAppProxy.Appearance = Appearance8
        Me.butAppProxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppProxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppProxy.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppProxy.Location = New System.Drawing.Point(164, 200)
        Me.butAppProxy.Name = "butAppProxy"
        Me.butAppProxy.ShowFocusRect = False
        Me.butAppProxy.Size = New System.Drawing.Size(128, 40)
        Me.butAppProxy.TabIndex = 358
        Me.butAppProxy.TabStop = False
        Me.butAppProxy.Text = "Proxy Einstellungen"
        '
        'butAppAutomatischeAktivierung
        '
        Appearance9.Image = My.Resources.Resources.picProtectOkInternet32
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance9.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.butAppAutomatischeAktivierung.Appearance = Appearance9
        Me.butAppAutomatischeAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppAutomatischeAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppAutomatischeAktivierung.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAppAutomatischeAktivierung.Location = New System.Drawing.Point(436, 200)
        Me.butAppAutomatischeAktivierung.Name = "butAppAutomatischeAktivierung"
        Me.butAppAutomatischeAktivierung.ShowFocusRect = False
        Me.butAppAutomatischeAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAppAutomatischeAktivierung.TabIndex = 9
        Me.butAppAutomatischeAktivierung.TabStop = False
        Me.butAppAutomatischeAktivierung.Text = "Automatische Aktivierung"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(124, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(424, 16)
        Me.Label2.TabIndex = 321
        Me.Label2.Text = "Es werden nur die Daten der angezeigten Felder übermittelt!"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAppLizenzkey
        '
        Me.txtAppLizenzkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppLizenzkey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppLizenzkey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppLizenzkey.Location = New System.Drawing.Point(124, 80)
        Me.txtAppLizenzkey.MaxLength = 100
        Me.txtAppLizenzkey.Name = "txtAppLizenzkey"
        Me.txtAppLizenzkey.Size = New System.Drawing.Size(424, 20)
        Me.txtAppLizenzkey.TabIndex = 2
        '
        'butAppAktivierung
        '
        Appearance10.Image = My.Resources.Resources.butAktivieren
        Appearance10.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance10.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.butAppAktivierung.Appearance = Appearance10
        Me.butAppAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAppAktivierung.Location = New System.Drawing.Point(554, 86)
        Me.butAppAktivierung.Name = "butAppAktivierung"
        Me.butAppAktivierung.ShowFocusRect = False
        Me.butAppAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAppAktivierung.TabIndex = 5
        Me.butAppAktivierung.TabStop = False
        Me.butAppAktivierung.Text = "Aktivierung erstellen"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(38, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 293
        Me.Label6.Text = "Ort:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butAppManuelleAktivierung
        '
        Appearance11.Image = My.Resources.Resources.butManuell
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance11.TextHAlignAsString = "Left"
        Appearance11.TextVAlignAsString = "Middle"
        Me.butAppManuelleAktivierung.Appearance = Appearance11
        Me.butAppManuelleAktivierung.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppManuelleAktivierung.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppManuelleAktivierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAppManuelleAktivierung.Location = New System.Drawing.Point(554, 132)
        Me.butAppManuelleAktivierung.Name = "butAppManuelleAktivierung"
        Me.butAppManuelleAktivierung.ShowFocusRect = False
        Me.butAppManuelleAktivierung.Size = New System.Drawing.Size(112, 40)
        Me.butAppManuelleAktivierung.TabIndex = 8
        Me.butAppManuelleAktivierung.TabStop = False
        Me.butAppManuelleAktivierung.Text = "Manuelle Aktivierung"
        '
        'txtAppOrt
        '
        Me.txtAppOrt.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppOrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppOrt.Location = New System.Drawing.Point(124, 48)
        Me.txtAppOrt.MaxLength = 100
        Me.txtAppOrt.Name = "txtAppOrt"
        Me.txtAppOrt.Size = New System.Drawing.Size(424, 20)
        Me.txtAppOrt.TabIndex = 1
        '
        'butAppClipboardLizenz
        '
        Appearance12.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance12.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butAppClipboardLizenz.Appearance = Appearance12
        Me.butAppClipboardLizenz.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAppClipboardLizenz.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAppClipboardLizenz.ImageSize = New System.Drawing.Size(24, 24)
        Me.butAppClipboardLizenz.Location = New System.Drawing.Point(340, 126)
        Me.butAppClipboardLizenz.Name = "butAppClipboardLizenz"
        Me.butAppClipboardLizenz.ShowFocusRect = False
        Me.butAppClipboardLizenz.Size = New System.Drawing.Size(208, 24)
        Me.butAppClipboardLizenz.TabIndex = 6
        Me.butAppClipboardLizenz.TabStop = False
        Me.butAppClipboardLizenz.Text = "Daten in die Zwischenablage kopieren"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 153)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 320
        Me.Label7.Text = "Freischaltung:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 294
        Me.Label8.Text = "Lizenzkey:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAppFreischaltung
        '
        Me.txtAppFreischaltung.BackColor = System.Drawing.SystemColors.Window
        Me.txtAppFreischaltung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppFreischaltung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppFreischaltung.Location = New System.Drawing.Point(124, 152)
        Me.txtAppFreischaltung.MaxLength = 100
        Me.txtAppFreischaltung.Name = "txtAppFreischaltung"
        Me.txtAppFreischaltung.Size = New System.Drawing.Size(424, 20)
        Me.txtAppFreischaltung.TabIndex = 7
        '
        'txtAppRegistrierung
        '
        Me.txtAppRegistrierung.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAppRegistrierung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppRegistrierung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppRegistrierung.Location = New System.Drawing.Point(124, 104)
        Me.txtAppRegistrierung.MaxLength = 100
        Me.txtAppRegistrierung.Name = "txtAppRegistrierung"
        Me.txtAppRegistrierung.ReadOnly = True
        Me.txtAppRegistrierung.Size = New System.Drawing.Size(424, 20)
        Me.txtAppRegistrierung.TabIndex = 3
        Me.txtAppRegistrierung.TabStop = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(28, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 307
        Me.Label9.Text = "Rechner ID:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(22, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 295
        Me.Label10.Text = "Aktivierung:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(38, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 290
        Me.Label11.Text = "Kundenname:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAppIDMachine
        '
        Me.txtAppIDMachine.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAppIDMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppIDMachine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppIDMachine.Location = New System.Drawing.Point(124, 128)
        Me.txtAppIDMachine.MaxLength = 40
        Me.txtAppIDMachine.Name = "txtAppIDMachine"
        Me.txtAppIDMachine.ReadOnly = True
        Me.txtAppIDMachine.Size = New System.Drawing.Size(128, 20)
        Me.txtAppIDMachine.TabIndex = 4
        Me.txtAppIDMachine.TabStop = False
        '
        'tabGesamtLizenz
        '
        Me.tabGesamtLizenz.Controls.Add(Me.Label5)
        Me.tabGesamtLizenz.Controls.Add(Me.panEinzelplatz)
        Me.tabGesamtLizenz.Controls.Add(Me.txtLastDBPfad)
        Me.tabGesamtLizenz.Controls.Add(Me.butSchreiben)
        Me.tabGesamtLizenz.Controls.Add(Me.butBeenden)
        Me.tabGesamtLizenz.Controls.Add(Me.optDatenort)
        Me.tabGesamtLizenz.Controls.Add(Me.panServer)
        Me.tabGesamtLizenz.Location = New System.Drawing.Point(1, 28)
        Me.tabGesamtLizenz.Name = "tabGesamtLizenz"
        Me.tabGesamtLizenz.Size = New System.Drawing.Size(767, 643)
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(34, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 361
        Me.Label5.Text = "Lizenzart:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panEinzelplatz
        '
        Me.panEinzelplatz.BackColor = System.Drawing.Color.Transparent
        Me.panEinzelplatz.Controls.Add(Me.tabLizenz)
        Me.panEinzelplatz.Controls.Add(Me.Panel1)
        Me.panEinzelplatz.Controls.Add(Me.panEinzelplatzTop)
        Me.panEinzelplatz.Location = New System.Drawing.Point(18, 56)
        Me.panEinzelplatz.Name = "panEinzelplatz"
        Me.panEinzelplatz.Size = New System.Drawing.Size(740, 406)
        Me.panEinzelplatz.TabIndex = 360
        '
        'tabLizenz
        '
        Appearance21.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance21.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance21.BorderColor = System.Drawing.Color.Transparent
        Me.tabLizenz.Appearance = Appearance21
        Appearance22.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabLizenz.ClientAreaAppearance = Appearance22
        Me.tabLizenz.Controls.Add(Me.tabLinzenzAboLizenz)
        Me.tabLizenz.Controls.Add(Me.tabLizenzEinzelLizenz)
        Me.tabLizenz.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabLizenz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLizenz.Location = New System.Drawing.Point(0, 126)
        Me.tabLizenz.Name = "tabLizenz"
        Appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance23.ForeColor = System.Drawing.Color.White
        Me.tabLizenz.SelectedTabAppearance = Appearance23
        Me.tabLizenz.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabLizenz.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabLizenz.ShowToolTips = False
        Me.tabLizenz.Size = New System.Drawing.Size(740, 280)
        Me.tabLizenz.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabLizenz.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabLizenz.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabLizenz.TabIndex = 349
        Me.tabLizenz.TabPadding = New System.Drawing.Size(5, 5)
        Me.tabLizenz.TabPageMargins.Bottom = 0
        Me.tabLizenz.TabPageMargins.Left = 0
        Me.tabLizenz.TabPageMargins.Right = 0
        Me.tabLizenz.TabPageMargins.Top = 0
        UltraTab1.Key = "Abo"
        UltraTab1.TabPage = Me.tabLinzenzAboLizenz
        UltraTab1.Text = "Lizenz Abo"
        UltraTab4.Key = "Einzelbezug"
        UltraTab4.TabPage = Me.tabLizenzEinzelLizenz
        UltraTab4.Text = "Lizenz Einzelbezug "
        Me.tabLizenz.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab4})
        Me.tabLizenz.UseAppStyling = False
        Me.tabLizenz.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(738, 251)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblLizenzAktivierung)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 95)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(740, 31)
        Me.Panel1.TabIndex = 362
        '
        'lblLizenzAktivierung
        '
        Me.lblLizenzAktivierung.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenzAktivierung.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenzAktivierung.ForeColor = System.Drawing.Color.Red
        Me.lblLizenzAktivierung.Location = New System.Drawing.Point(3, 3)
        Me.lblLizenzAktivierung.Name = "lblLizenzAktivierung"
        Me.lblLizenzAktivierung.Size = New System.Drawing.Size(733, 25)
        Me.lblLizenzAktivierung.TabIndex = 355
        Me.lblLizenzAktivierung.Text = "Für die Nutzung des Readers benötigen Sie mindestens eine aktivierte Lizenz!"
        Me.lblLizenzAktivierung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panEinzelplatzTop
        '
        Me.panEinzelplatzTop.BackColor = System.Drawing.Color.Transparent
        Me.panEinzelplatzTop.Controls.Add(Me.butStandardpfad)
        Me.panEinzelplatzTop.Controls.Add(Me.Label4)
        Me.panEinzelplatzTop.Controls.Add(Me.lblSchreibrechte)
        Me.panEinzelplatzTop.Controls.Add(Me.txtPfad)
        Me.panEinzelplatzTop.Controls.Add(Me.butPfadSuchen)
        Me.panEinzelplatzTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panEinzelplatzTop.Location = New System.Drawing.Point(0, 0)
        Me.panEinzelplatzTop.Name = "panEinzelplatzTop"
        Me.panEinzelplatzTop.Size = New System.Drawing.Size(740, 95)
        Me.panEinzelplatzTop.TabIndex = 361
        '
        'butStandardpfad
        '
        Appearance24.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance24.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butStandardpfad.Appearance = Appearance24
        Me.butStandardpfad.BackColorInternal = System.Drawing.Color.Transparent
        Me.butStandardpfad.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butStandardpfad.ImageSize = New System.Drawing.Size(24, 24)
        Me.butStandardpfad.Location = New System.Drawing.Point(645, 60)
        Me.butStandardpfad.Name = "butStandardpfad"
        Me.butStandardpfad.ShowFocusRect = False
        Me.butStandardpfad.Size = New System.Drawing.Size(80, 24)
        Me.butStandardpfad.TabIndex = 356
        Me.butStandardpfad.TabStop = False
        Me.butStandardpfad.Text = "Standardpfad"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 16)
        Me.Label4.TabIndex = 354
        Me.Label4.Text = "Einzelplatz - Datenpfad:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSchreibrechte
        '
        Me.lblSchreibrechte.BackColor = System.Drawing.Color.Transparent
        Me.lblSchreibrechte.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchreibrechte.ForeColor = System.Drawing.Color.Red
        Me.lblSchreibrechte.Location = New System.Drawing.Point(13, 58)
        Me.lblSchreibrechte.Name = "lblSchreibrechte"
        Me.lblSchreibrechte.Size = New System.Drawing.Size(626, 34)
        Me.lblSchreibrechte.TabIndex = 355
        Me.lblSchreibrechte.Text = "Alle Nutzer des MISALOR Readers auf diesem Rechner müssen Schreibrechte für diesen O" & _
            "rdner besitzen."
        '
        'txtPfad
        '
        Me.txtPfad.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtPfad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPfad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfad.Location = New System.Drawing.Point(13, 34)
        Me.txtPfad.MaxLength = 200
        Me.txtPfad.Name = "txtPfad"
        Me.txtPfad.ReadOnly = True
        Me.txtPfad.Size = New System.Drawing.Size(648, 20)
        Me.txtPfad.TabIndex = 352
        Me.txtPfad.TabStop = False
        '
        'butPfadSuchen
        '
        Appearance25.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance25.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butPfadSuchen.Appearance = Appearance25
        Me.butPfadSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butPfadSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butPfadSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butPfadSuchen.Location = New System.Drawing.Point(669, 34)
        Me.butPfadSuchen.Name = "butPfadSuchen"
        Me.butPfadSuchen.ShowFocusRect = False
        Me.butPfadSuchen.Size = New System.Drawing.Size(56, 24)
        Me.butPfadSuchen.TabIndex = 353
        Me.butPfadSuchen.TabStop = False
        Me.butPfadSuchen.Text = "Suchen"
        '
        'txtLastDBPfad
        '
        Me.txtLastDBPfad.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtLastDBPfad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastDBPfad.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastDBPfad.Location = New System.Drawing.Point(25, 598)
        Me.txtLastDBPfad.MaxLength = 200
        Me.txtLastDBPfad.Name = "txtLastDBPfad"
        Me.txtLastDBPfad.ReadOnly = True
        Me.txtLastDBPfad.Size = New System.Drawing.Size(504, 20)
        Me.txtLastDBPfad.TabIndex = 359
        Me.txtLastDBPfad.TabStop = False
        Me.txtLastDBPfad.Visible = False
        '
        'butSchreiben
        '
        Appearance26.Image = My.Resources.Resources.picSave32
        Appearance26.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance26.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance26.TextHAlignAsString = "Left"
        Appearance26.TextVAlignAsString = "Middle"
        Me.butSchreiben.Appearance = Appearance26
        Me.butSchreiben.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchreiben.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchreiben.ImageSize = New System.Drawing.Size(32, 32)
        Me.butSchreiben.Location = New System.Drawing.Point(564, 598)
        Me.butSchreiben.Name = "butSchreiben"
        Me.butSchreiben.ShowFocusRect = False
        Me.butSchreiben.Size = New System.Drawing.Size(93, 40)
        Me.butSchreiben.TabIndex = 357
        Me.butSchreiben.TabStop = False
        Me.butSchreiben.Text = "Speichern"
        '
        'butBeenden
        '
        Appearance27.Image = My.Resources.Resources.picCloseWindow32
        Appearance27.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance27.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance27
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(32, 32)
        Me.butBeenden.Location = New System.Drawing.Point(663, 598)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(94, 40)
        Me.butBeenden.TabIndex = 10
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Beenden"
        '
        'optDatenort
        '
        Me.optDatenort.BackColor = System.Drawing.Color.Transparent
        Me.optDatenort.BackColorInternal = System.Drawing.Color.Transparent
        Me.optDatenort.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "lokal"
        ValueListItem1.DisplayText = "Einzelplatz"
        ValueListItem2.DataValue = "server"
        ValueListItem2.DisplayText = "Büroserver / Konzernserver"
        ValueListItem3.DataValue = "offline"
        ValueListItem3.DisplayText = "Server Offline"
        Me.optDatenort.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optDatenort.ItemSpacingVertical = 6
        Me.optDatenort.Location = New System.Drawing.Point(34, 32)
        Me.optDatenort.Name = "optDatenort"
        Me.optDatenort.Size = New System.Drawing.Size(720, 24)
        Me.optDatenort.TabIndex = 356
        '
        'panServer
        '
        Me.panServer.BackColor = System.Drawing.Color.Transparent
        Me.panServer.Controls.Add(Me.lbltxtPfadOffline)
        Me.panServer.Controls.Add(Me.txtPfadServer)
        Me.panServer.Controls.Add(Me.lblBezeichnung)
        Me.panServer.Controls.Add(Me.txtPfadOffline)
        Me.panServer.Controls.Add(Me.lblExtern)
        Me.panServer.Controls.Add(Me.chkOffline)
        Me.panServer.Controls.Add(Me.butPfadServerSuchen)
        Me.panServer.Controls.Add(Me.butPfadOfflineSuchen)
        Me.panServer.Location = New System.Drawing.Point(19, 467)
        Me.panServer.Name = "panServer"
        Me.panServer.Size = New System.Drawing.Size(740, 120)
        Me.panServer.TabIndex = 345
        '
        'lbltxtPfadOffline
        '
        Me.lbltxtPfadOffline.BackColor = System.Drawing.Color.Transparent
        Me.lbltxtPfadOffline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltxtPfadOffline.Location = New System.Drawing.Point(16, 64)
        Me.lbltxtPfadOffline.Name = "lbltxtPfadOffline"
        Me.lbltxtPfadOffline.Size = New System.Drawing.Size(192, 16)
        Me.lbltxtPfadOffline.TabIndex = 349
        Me.lbltxtPfadOffline.Text = "Offline - Datenpfad:"
        Me.lbltxtPfadOffline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPfadServer
        '
        Me.txtPfadServer.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtPfadServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPfadServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfadServer.Location = New System.Drawing.Point(16, 24)
        Me.txtPfadServer.MaxLength = 200
        Me.txtPfadServer.Name = "txtPfadServer"
        Me.txtPfadServer.Size = New System.Drawing.Size(648, 20)
        Me.txtPfadServer.TabIndex = 344
        Me.txtPfadServer.TabStop = False
        '
        'lblBezeichnung
        '
        Me.lblBezeichnung.BackColor = System.Drawing.Color.Transparent
        Me.lblBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBezeichnung.Location = New System.Drawing.Point(16, 8)
        Me.lblBezeichnung.Name = "lblBezeichnung"
        Me.lblBezeichnung.Size = New System.Drawing.Size(248, 16)
        Me.lblBezeichnung.TabIndex = 345
        Me.lblBezeichnung.Text = "Server - Datenpfad:"
        Me.lblBezeichnung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPfadOffline
        '
        Me.txtPfadOffline.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtPfadOffline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPfadOffline.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfadOffline.Location = New System.Drawing.Point(16, 80)
        Me.txtPfadOffline.MaxLength = 200
        Me.txtPfadOffline.Name = "txtPfadOffline"
        Me.txtPfadOffline.ReadOnly = True
        Me.txtPfadOffline.Size = New System.Drawing.Size(648, 20)
        Me.txtPfadOffline.TabIndex = 348
        Me.txtPfadOffline.TabStop = False
        '
        'lblExtern
        '
        Me.lblExtern.BackColor = System.Drawing.Color.Transparent
        Me.lblExtern.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtern.Location = New System.Drawing.Point(224, 59)
        Me.lblExtern.Name = "lblExtern"
        Me.lblExtern.Size = New System.Drawing.Size(80, 16)
        Me.lblExtern.TabIndex = 347
        Me.lblExtern.Text = "Offline Kopie:"
        Me.lblExtern.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExtern.Visible = False
        '
        'chkOffline
        '
        Me.chkOffline.BackColor = System.Drawing.Color.Transparent
        Me.chkOffline.Location = New System.Drawing.Point(304, 56)
        Me.chkOffline.Name = "chkOffline"
        Me.chkOffline.Size = New System.Drawing.Size(16, 24)
        Me.chkOffline.TabIndex = 346
        Me.chkOffline.UseVisualStyleBackColor = False
        Me.chkOffline.Visible = False
        '
        'butPfadServerSuchen
        '
        Appearance28.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance28.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butPfadServerSuchen.Appearance = Appearance28
        Me.butPfadServerSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butPfadServerSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butPfadServerSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butPfadServerSuchen.Location = New System.Drawing.Point(672, 24)
        Me.butPfadServerSuchen.Name = "butPfadServerSuchen"
        Me.butPfadServerSuchen.ShowFocusRect = False
        Me.butPfadServerSuchen.Size = New System.Drawing.Size(56, 24)
        Me.butPfadServerSuchen.TabIndex = 350
        Me.butPfadServerSuchen.TabStop = False
        Me.butPfadServerSuchen.Text = "Suchen"
        '
        'butPfadOfflineSuchen
        '
        Appearance29.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance29.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butPfadOfflineSuchen.Appearance = Appearance29
        Me.butPfadOfflineSuchen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butPfadOfflineSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butPfadOfflineSuchen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butPfadOfflineSuchen.Location = New System.Drawing.Point(672, 80)
        Me.butPfadOfflineSuchen.Name = "butPfadOfflineSuchen"
        Me.butPfadOfflineSuchen.ShowFocusRect = False
        Me.butPfadOfflineSuchen.Size = New System.Drawing.Size(56, 24)
        Me.butPfadOfflineSuchen.TabIndex = 351
        Me.butPfadOfflineSuchen.TabStop = False
        Me.butPfadOfflineSuchen.Text = "Suchen"
        '
        'tabGesamt
        '
        Appearance30.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance30.BorderColor = System.Drawing.Color.Transparent
        Me.tabGesamt.Appearance = Appearance30
        Appearance31.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabGesamt.ClientAreaAppearance = Appearance31
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Controls.Add(Me.tabGesamtLizenz)
        Me.tabGesamt.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance32.ForeColor = System.Drawing.Color.White
        Me.tabGesamt.HotTrackAppearance = Appearance32
        Me.tabGesamt.Location = New System.Drawing.Point(0, 0)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabGesamt.ShowToolTips = False
        Me.tabGesamt.Size = New System.Drawing.Size(769, 672)
        Me.tabGesamt.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamt.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamt.TabIndex = 344
        Me.tabGesamt.TabPadding = New System.Drawing.Size(5, 5)
        Appearance33.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance33.ForeColor = System.Drawing.Color.White
        UltraTab3.SelectedAppearance = Appearance33
        UltraTab3.TabPage = Me.tabGesamtLizenz
        UltraTab3.Text = "Eingabe Lizenz"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3})
        Me.tabGesamt.UseAppStyling = False
        Me.tabGesamt.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(767, 643)
        '
        'frmDBEingabe_Fill_Panel
        '
        Me.frmDBEingabe_Fill_Panel.Controls.Add(Me.tabGesamt)
        Me.frmDBEingabe_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmDBEingabe_Fill_Panel.Location = New System.Drawing.Point(8, 32)
        Me.frmDBEingabe_Fill_Panel.Name = "frmDBEingabe_Fill_Panel"
        Me.frmDBEingabe_Fill_Panel.Size = New System.Drawing.Size(769, 672)
        Me.frmDBEingabe_Fill_Panel.TabIndex = 369
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Slide
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        butDetail.SharedPropsInternal.Caption = "butDetail"
        butDetail.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {butDetail})
        Me.MainUltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(785, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 704)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(785, 8)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 32)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 672)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(777, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 672)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmDBEingabe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(785, 712)
        Me.Controls.Add(Me.frmDBEingabe_Fill_Panel)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmDBEingabe"
        Me.Text = "MISALOR Reader - Eingabe Lizenzdaten"
        Me.tabLinzenzAboLizenz.ResumeLayout(False)
        Me.tabLinzenzAboLizenz.PerformLayout()
        Me.tabLizenzEinzelLizenz.ResumeLayout(False)
        Me.tabLizenzEinzelLizenz.PerformLayout()
        Me.tabGesamtLizenz.ResumeLayout(False)
        Me.tabGesamtLizenz.PerformLayout()
        Me.panEinzelplatz.ResumeLayout(False)
        CType(Me.tabLizenz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLizenz.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.panEinzelplatzTop.ResumeLayout(False)
        Me.panEinzelplatzTop.PerformLayout()
        CType(Me.optDatenort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panServer.ResumeLayout(False)
        Me.panServer.PerformLayout()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        Me.frmDBEingabe_Fill_Panel.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

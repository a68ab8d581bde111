Partial Class frmProblemmeldung
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        'Die Titelleisten-Icons zuweisen

        Me.Icon = My.Resources.MISALORIcon

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
	Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
	Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
	Friend WithEvents butSchreiben As Infragistics.Win.Misc.UltraButton
	Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents cmbIDAppProblemart As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chkKontaktaufnahme As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkRueckmeldung As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblRueckmeldung As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblKontaktaufnahme As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAnsprechpartnerEmail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblAnsprechpartnerEmail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblIDAppProblemart As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProblemDetail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProblemTitel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtProblemTitel As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblProblemDetail As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAnsprechpartner As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblAnsprechpartner As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblRueckmeldung2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblKontaktaufnahme2 As Infragistics.Win.Misc.UltraLabel

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblRueckmeldung2 = New Infragistics.Win.Misc.UltraLabel
        Me.lblKontaktaufnahme2 = New Infragistics.Win.Misc.UltraLabel
        Me.chkRueckmeldung = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.lblRueckmeldung = New Infragistics.Win.Misc.UltraLabel
        Me.lblKontaktaufnahme = New Infragistics.Win.Misc.UltraLabel
        Me.txtAnsprechpartnerEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblAnsprechpartnerEmail = New Infragistics.Win.Misc.UltraLabel
        Me.lblIDAppProblemart = New Infragistics.Win.Misc.UltraLabel
        Me.txtProblemDetail = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblProblemTitel = New Infragistics.Win.Misc.UltraLabel
        Me.txtProblemTitel = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblProblemDetail = New Infragistics.Win.Misc.UltraLabel
        Me.txtAnsprechpartner = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblAnsprechpartner = New Infragistics.Win.Misc.UltraLabel
        Me.chkKontaktaufnahme = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cmbIDAppProblemart = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.butSchreiben = New Infragistics.Win.Misc.UltraButton
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.chkRueckmeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnsprechpartnerEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProblemDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProblemTitel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnsprechpartner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKontaktaufnahme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIDAppProblemart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.lblRueckmeldung2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblKontaktaufnahme2)
        Me.UltraTabPageControl2.Controls.Add(Me.chkRueckmeldung)
        Me.UltraTabPageControl2.Controls.Add(Me.lblRueckmeldung)
        Me.UltraTabPageControl2.Controls.Add(Me.lblKontaktaufnahme)
        Me.UltraTabPageControl2.Controls.Add(Me.txtAnsprechpartnerEmail)
        Me.UltraTabPageControl2.Controls.Add(Me.lblAnsprechpartnerEmail)
        Me.UltraTabPageControl2.Controls.Add(Me.lblIDAppProblemart)
        Me.UltraTabPageControl2.Controls.Add(Me.txtProblemDetail)
        Me.UltraTabPageControl2.Controls.Add(Me.lblProblemTitel)
        Me.UltraTabPageControl2.Controls.Add(Me.txtProblemTitel)
        Me.UltraTabPageControl2.Controls.Add(Me.lblProblemDetail)
        Me.UltraTabPageControl2.Controls.Add(Me.txtAnsprechpartner)
        Me.UltraTabPageControl2.Controls.Add(Me.lblAnsprechpartner)
        Me.UltraTabPageControl2.Controls.Add(Me.chkKontaktaufnahme)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbIDAppProblemart)
        Me.UltraTabPageControl2.Controls.Add(Me.butBeenden)
        Me.UltraTabPageControl2.Controls.Add(Me.butSchreiben)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 21)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(693, 378)
        '
        'lblRueckmeldung2
        '
        appearance1.TextHAlignAsString = "Left"
        Me.lblRueckmeldung2.Appearance = appearance1
        Me.lblRueckmeldung2.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblRueckmeldung2.Location = New System.Drawing.Point(170, 298)
        Me.lblRueckmeldung2.Name = "lblRueckmeldung2"
        Me.lblRueckmeldung2.Size = New System.Drawing.Size(412, 14)
        Me.lblRueckmeldung2.TabIndex = 374
        Me.lblRueckmeldung2.Text = "Rückmeldung für Problemlösung erbeten"
        '
        'lblKontaktaufnahme2
        '
        appearance2.TextHAlignAsString = "Left"
        Me.lblKontaktaufnahme2.Appearance = appearance2
        Me.lblKontaktaufnahme2.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblKontaktaufnahme2.Location = New System.Drawing.Point(170, 272)
        Me.lblKontaktaufnahme2.Name = "lblKontaktaufnahme2"
        Me.lblKontaktaufnahme2.Size = New System.Drawing.Size(412, 14)
        Me.lblKontaktaufnahme2.TabIndex = 373
        Me.lblKontaktaufnahme2.Text = "Für detaillierte Problemanalyse"
        '
        'chkRueckmeldung
        '
        Me.chkRueckmeldung.BackColor = System.Drawing.Color.Transparent
        Me.chkRueckmeldung.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkRueckmeldung.Location = New System.Drawing.Point(148, 295)
        Me.chkRueckmeldung.Name = "chkRueckmeldung"
        Me.chkRueckmeldung.Size = New System.Drawing.Size(42, 20)
        Me.chkRueckmeldung.TabIndex = 7
        '
        'lblRueckmeldung
        '
        appearance3.TextHAlignAsString = "Right"
        Me.lblRueckmeldung.Appearance = appearance3
        Me.lblRueckmeldung.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblRueckmeldung.Location = New System.Drawing.Point(5, 298)
        Me.lblRueckmeldung.Name = "lblRueckmeldung"
        Me.lblRueckmeldung.Size = New System.Drawing.Size(137, 14)
        Me.lblRueckmeldung.TabIndex = 371
        Me.lblRueckmeldung.Text = "Bitte um Rückmeldung:"
        '
        'lblKontaktaufnahme
        '
        appearance4.TextHAlignAsString = "Right"
        Me.lblKontaktaufnahme.Appearance = appearance4
        Me.lblKontaktaufnahme.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblKontaktaufnahme.Location = New System.Drawing.Point(33, 272)
        Me.lblKontaktaufnahme.Name = "lblKontaktaufnahme"
        Me.lblKontaktaufnahme.Size = New System.Drawing.Size(109, 14)
        Me.lblKontaktaufnahme.TabIndex = 370
        Me.lblKontaktaufnahme.Text = "Bitte um Rückruf:"
        '
        'txtAnsprechpartnerEmail
        '
        Me.txtAnsprechpartnerEmail.Location = New System.Drawing.Point(148, 242)
        Me.txtAnsprechpartnerEmail.MaxLength = 0
        Me.txtAnsprechpartnerEmail.Name = "txtAnsprechpartnerEmail"
        Me.txtAnsprechpartnerEmail.Size = New System.Drawing.Size(512, 21)
        Me.txtAnsprechpartnerEmail.TabIndex = 5
        '
        'lblAnsprechpartnerEmail
        '
        appearance5.TextHAlignAsString = "Right"
        Me.lblAnsprechpartnerEmail.Appearance = appearance5
        Me.lblAnsprechpartnerEmail.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblAnsprechpartnerEmail.Location = New System.Drawing.Point(33, 246)
        Me.lblAnsprechpartnerEmail.Name = "lblAnsprechpartnerEmail"
        Me.lblAnsprechpartnerEmail.Size = New System.Drawing.Size(109, 14)
        Me.lblAnsprechpartnerEmail.TabIndex = 369
        Me.lblAnsprechpartnerEmail.Text = "AP Email / Telefon:"
        '
        'lblIDAppProblemart
        '
        appearance6.TextHAlignAsString = "Right"
        Me.lblIDAppProblemart.Appearance = appearance6
        Me.lblIDAppProblemart.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblIDAppProblemart.Location = New System.Drawing.Point(33, 30)
        Me.lblIDAppProblemart.Name = "lblIDAppProblemart"
        Me.lblIDAppProblemart.Size = New System.Drawing.Size(109, 14)
        Me.lblIDAppProblemart.TabIndex = 368
        Me.lblIDAppProblemart.Text = "Problemart*:"
        '
        'txtProblemDetail
        '
        Me.txtProblemDetail.Location = New System.Drawing.Point(148, 80)
        Me.txtProblemDetail.MaxLength = 0
        Me.txtProblemDetail.Multiline = True
        Me.txtProblemDetail.Name = "txtProblemDetail"
        Me.txtProblemDetail.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtProblemDetail.Size = New System.Drawing.Size(512, 129)
        Me.txtProblemDetail.TabIndex = 3
        '
        'lblProblemTitel
        '
        appearance7.TextHAlignAsString = "Right"
        Me.lblProblemTitel.Appearance = appearance7
        Me.lblProblemTitel.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProblemTitel.Location = New System.Drawing.Point(33, 57)
        Me.lblProblemTitel.Name = "lblProblemTitel"
        Me.lblProblemTitel.Size = New System.Drawing.Size(109, 14)
        Me.lblProblemTitel.TabIndex = 365
        Me.lblProblemTitel.Text = "Betreff*:"
        '
        'txtProblemTitel
        '
        Me.txtProblemTitel.Location = New System.Drawing.Point(148, 53)
        Me.txtProblemTitel.MaxLength = 0
        Me.txtProblemTitel.Name = "txtProblemTitel"
        Me.txtProblemTitel.Size = New System.Drawing.Size(512, 21)
        Me.txtProblemTitel.TabIndex = 2
        '
        'lblProblemDetail
        '
        appearance8.TextHAlignAsString = "Right"
        Me.lblProblemDetail.Appearance = appearance8
        Me.lblProblemDetail.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblProblemDetail.Location = New System.Drawing.Point(5, 84)
        Me.lblProblemDetail.Name = "lblProblemDetail"
        Me.lblProblemDetail.Size = New System.Drawing.Size(137, 14)
        Me.lblProblemDetail.TabIndex = 366
        Me.lblProblemDetail.Text = "Beschreibung *:"
        '
        'txtAnsprechpartner
        '
        Me.txtAnsprechpartner.Location = New System.Drawing.Point(148, 215)
        Me.txtAnsprechpartner.MaxLength = 0
        Me.txtAnsprechpartner.Name = "txtAnsprechpartner"
        Me.txtAnsprechpartner.Size = New System.Drawing.Size(512, 21)
        Me.txtAnsprechpartner.TabIndex = 4
        '
        'lblAnsprechpartner
        '
        appearance9.TextHAlignAsString = "Right"
        Me.lblAnsprechpartner.Appearance = appearance9
        Me.lblAnsprechpartner.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblAnsprechpartner.Location = New System.Drawing.Point(33, 219)
        Me.lblAnsprechpartner.Name = "lblAnsprechpartner"
        Me.lblAnsprechpartner.Size = New System.Drawing.Size(109, 14)
        Me.lblAnsprechpartner.TabIndex = 367
        Me.lblAnsprechpartner.Text = "Ansprechpartner:"
        '
        'chkKontaktaufnahme
        '
        Me.chkKontaktaufnahme.BackColor = System.Drawing.Color.Transparent
        Me.chkKontaktaufnahme.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkKontaktaufnahme.Location = New System.Drawing.Point(148, 269)
        Me.chkKontaktaufnahme.Name = "chkKontaktaufnahme"
        Me.chkKontaktaufnahme.Size = New System.Drawing.Size(42, 20)
        Me.chkKontaktaufnahme.TabIndex = 6
        '
        'cmbIDAppProblemart
        '
        Me.cmbIDAppProblemart.LimitToList = True
        Me.cmbIDAppProblemart.Location = New System.Drawing.Point(148, 26)
        Me.cmbIDAppProblemart.Name = "cmbIDAppProblemart"
        Me.cmbIDAppProblemart.Size = New System.Drawing.Size(512, 21)
        Me.cmbIDAppProblemart.TabIndex = 1
        '
        'butBeenden
        '
        appearance10.Image = My.Resources.picCloseWindow32
        appearance10.ImageHAlign = Infragistics.Win.HAlign.Right
        appearance10.ImageVAlign = Infragistics.Win.VAlign.Middle
        appearance10.TextHAlignAsString = "Left"
        appearance10.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = appearance10
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(32, 32)
        Me.butBeenden.Location = New System.Drawing.Point(148, 321)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(88, 40)
        Me.butBeenden.TabIndex = 11
        Me.butBeenden.Text = "Beenden"
        '
        'butSchreiben
        '
        appearance11.Image = My.Resources.butEmailAlert
        appearance11.ImageHAlign = Infragistics.Win.HAlign.Right
        appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        appearance11.TextHAlignAsString = "Left"
        appearance11.TextVAlignAsString = "Middle"
        Me.butSchreiben.Appearance = appearance11
        Me.butSchreiben.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchreiben.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchreiben.ImageSize = New System.Drawing.Size(24, 24)
        Me.butSchreiben.Location = New System.Drawing.Point(572, 318)
        Me.butSchreiben.Name = "butSchreiben"
        Me.butSchreiben.ShowFocusRect = False
        Me.butSchreiben.Size = New System.Drawing.Size(88, 40)
        Me.butSchreiben.TabIndex = 10
        Me.butSchreiben.Text = "Senden"
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(711, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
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
        Me.MainUltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 432)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(711, 8)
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
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 400)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(703, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 400)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraTabControl1
        '
        appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        appearance12.BorderColor = System.Drawing.Color.Transparent
        appearance12.FontData.Name = "Segoe UI"
        appearance12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.UltraTabControl1.Appearance = appearance12
        appearance13.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.UltraTabControl1.ClientAreaAppearance = appearance13
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowButtonSeparators = True
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(695, 400)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.UltraTabControl1.TabIndex = 346
        Me.UltraTabControl1.TabPageMargins.Left = 0
        appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        appearance14.ForeColor = System.Drawing.Color.White
        UltraTab1.Appearance = appearance14
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "Problem melden"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.UseAppStyling = False
        Me.UltraTabControl1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabControl1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(693, 378)
        '
        'frmProblemmeldung
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(711, 440)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmProblemmeldung"
        Me.Text = "MISALOR Reader Online Problemmeldung"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.chkRueckmeldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnsprechpartnerEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProblemDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProblemTitel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnsprechpartner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKontaktaufnahme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIDAppProblemart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class

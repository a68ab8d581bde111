<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLokalWebUpdate
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLokalWebUpdate))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.pgbFile = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.lblFileDownload = New System.Windows.Forms.Label()
        Me.butAbbrechen = New Infragistics.Win.Misc.UltraButton()
        Me.chkMD5Inkl = New System.Windows.Forms.CheckBox()
        Me.picAnimation = New System.Windows.Forms.PictureBox()
        Me.butDetails = New Infragistics.Win.Misc.UltraButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.pgbGesamt = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.chkErinnerung = New System.Windows.Forms.CheckBox()
        Me.lblMeldungen = New System.Windows.Forms.Label()
        Me.butMeldungenLogfile = New Infragistics.Win.Misc.UltraButton()
        Me.lblBitteWarten = New System.Windows.Forms.Label()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.lblReaderVersionNachricht = New System.Windows.Forms.Label()
        Me.butMISALORUpdate = New Infragistics.Win.Misc.UltraButton()
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.picAnimation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.pgbFile)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFileDownload)
        Me.UltraTabPageControl2.Controls.Add(Me.butAbbrechen)
        Me.UltraTabPageControl2.Controls.Add(Me.chkMD5Inkl)
        Me.UltraTabPageControl2.Controls.Add(Me.picAnimation)
        Me.UltraTabPageControl2.Controls.Add(Me.butDetails)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Controls.Add(Me.Label1)
        Me.UltraTabPageControl2.Controls.Add(Me.pgbDetail)
        Me.UltraTabPageControl2.Controls.Add(Me.pgbGesamt)
        Me.UltraTabPageControl2.Controls.Add(Me.chkErinnerung)
        Me.UltraTabPageControl2.Controls.Add(Me.lblMeldungen)
        Me.UltraTabPageControl2.Controls.Add(Me.butMeldungenLogfile)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBitteWarten)
        Me.UltraTabPageControl2.Controls.Add(Me.txtLog)
        Me.UltraTabPageControl2.Controls.Add(Me.lblReaderVersionNachricht)
        Me.UltraTabPageControl2.Controls.Add(Me.butMISALORUpdate)
        Me.UltraTabPageControl2.Controls.Add(Me.butBeenden)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 29)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(709, 615)
        '
        'pgbFile
        '
        Me.pgbFile.Location = New System.Drawing.Point(118, 74)
        Me.pgbFile.Name = "pgbFile"
        Me.pgbFile.Size = New System.Drawing.Size(570, 23)
        Me.pgbFile.TabIndex = 345
        Me.pgbFile.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        '
        'lblFileDownload
        '
        Me.lblFileDownload.BackColor = System.Drawing.Color.Transparent
        Me.lblFileDownload.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileDownload.Location = New System.Drawing.Point(8, 81)
        Me.lblFileDownload.Name = "lblFileDownload"
        Me.lblFileDownload.Size = New System.Drawing.Size(104, 16)
        Me.lblFileDownload.TabIndex = 346
        Me.lblFileDownload.Text = "Datei-Download:"
        Me.lblFileDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butAbbrechen
        '
        Appearance1.Image = My.Resources.picDelete32
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butAbbrechen.Appearance = Appearance1
        Me.butAbbrechen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butAbbrechen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butAbbrechen.ImageSize = New System.Drawing.Size(32, 32)
        Me.butAbbrechen.Location = New System.Drawing.Point(575, 571)
        Me.butAbbrechen.Name = "butAbbrechen"
        Me.butAbbrechen.ShowFocusRect = False
        Me.butAbbrechen.Size = New System.Drawing.Size(113, 40)
        Me.butAbbrechen.TabIndex = 339
        Me.butAbbrechen.TabStop = False
        Me.butAbbrechen.Text = "Abbrechen"
        Me.butAbbrechen.Visible = False
        '
        'chkMD5Inkl
        '
        Me.chkMD5Inkl.BackColor = System.Drawing.Color.Transparent
        Me.chkMD5Inkl.Checked = True
        Me.chkMD5Inkl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMD5Inkl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMD5Inkl.ForeColor = System.Drawing.Color.Black
        Me.chkMD5Inkl.Location = New System.Drawing.Point(582, 170)
        Me.chkMD5Inkl.Name = "chkMD5Inkl"
        Me.chkMD5Inkl.Size = New System.Drawing.Size(106, 24)
        Me.chkMD5Inkl.TabIndex = 338
        Me.chkMD5Inkl.TabStop = False
        Me.chkMD5Inkl.Text = "inkl. Überprüfung der lokalen aktuellen Dateien (verlängert die Updatedauer, erhöht die Datenqualität)"
        Me.chkMD5Inkl.UseVisualStyleBackColor = False
        Me.chkMD5Inkl.Visible = False
        '
        'picAnimation
        '
        Me.picAnimation.BackColor = System.Drawing.Color.Transparent
        Me.picAnimation.Image = CType(resources.GetObject("picAnimation.Image"), System.Drawing.Image)
        Me.picAnimation.Location = New System.Drawing.Point(276, 111)
        Me.picAnimation.Name = "picAnimation"
        Me.picAnimation.Size = New System.Drawing.Size(150, 40)
        Me.picAnimation.TabIndex = 337
        Me.picAnimation.TabStop = False
        Me.picAnimation.Visible = False
        '
        'butDetails
        '
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.butDetails.Appearance = Appearance2
        Me.butDetails.BackColorInternal = System.Drawing.Color.Transparent
        Me.butDetails.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butDetails.ImageSize = New System.Drawing.Size(24, 24)
        Me.butDetails.Location = New System.Drawing.Point(576, 120)
        Me.butDetails.Name = "butDetails"
        Me.butDetails.ShowFocusRect = False
        Me.butDetails.Size = New System.Drawing.Size(112, 32)
        Me.butDetails.TabIndex = 330
        Me.butDetails.TabStop = False
        Me.butDetails.Text = "Details anzeigen"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 329
        Me.Label2.Text = "Detailstatus:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 328
        Me.Label1.Text = "Gesamtstatus:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(118, 45)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(570, 23)
        Me.pgbDetail.TabIndex = 327
        Me.pgbDetail.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        '
        'pgbGesamt
        '
        Appearance3.FontData.BoldAsString = "True"
        Me.pgbGesamt.FillAppearance = Appearance3
        Me.pgbGesamt.Location = New System.Drawing.Point(118, 16)
        Me.pgbGesamt.Maximum = 5
        Me.pgbGesamt.Name = "pgbGesamt"
        Me.pgbGesamt.Size = New System.Drawing.Size(570, 23)
        Me.pgbGesamt.Step = 1
        Me.pgbGesamt.TabIndex = 326
        Me.pgbGesamt.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        Me.pgbGesamt.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkErinnerung
        '
        Me.chkErinnerung.BackColor = System.Drawing.Color.Transparent
        Me.chkErinnerung.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkErinnerung.ForeColor = System.Drawing.Color.Black
        Me.chkErinnerung.Location = New System.Drawing.Point(24, 584)
        Me.chkErinnerung.Name = "chkErinnerung"
        Me.chkErinnerung.Size = New System.Drawing.Size(264, 24)
        Me.chkErinnerung.TabIndex = 325
        Me.chkErinnerung.TabStop = False
        Me.chkErinnerung.Text = "Ich will erinnert werden."
        Me.chkErinnerung.UseVisualStyleBackColor = False
        '
        'lblMeldungen
        '
        Me.lblMeldungen.BackColor = System.Drawing.Color.Transparent
        Me.lblMeldungen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeldungen.Location = New System.Drawing.Point(16, 216)
        Me.lblMeldungen.Name = "lblMeldungen"
        Me.lblMeldungen.Size = New System.Drawing.Size(96, 16)
        Me.lblMeldungen.TabIndex = 324
        Me.lblMeldungen.Text = "Meldungen:"
        Me.lblMeldungen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butMeldungenLogfile
        '
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.butMeldungenLogfile.Appearance = Appearance4
        Me.butMeldungenLogfile.BackColorInternal = System.Drawing.Color.Transparent
        Me.butMeldungenLogfile.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butMeldungenLogfile.ImageSize = New System.Drawing.Size(24, 24)
        Me.butMeldungenLogfile.Location = New System.Drawing.Point(576, 200)
        Me.butMeldungenLogfile.Name = "butMeldungenLogfile"
        Me.butMeldungenLogfile.ShowFocusRect = False
        Me.butMeldungenLogfile.Size = New System.Drawing.Size(112, 32)
        Me.butMeldungenLogfile.TabIndex = 323
        Me.butMeldungenLogfile.TabStop = False
        Me.butMeldungenLogfile.Text = "Meldungen in Logfile speichern"
        '
        'lblBitteWarten
        '
        Me.lblBitteWarten.BackColor = System.Drawing.Color.Transparent
        Me.lblBitteWarten.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBitteWarten.ForeColor = System.Drawing.Color.Red
        Me.lblBitteWarten.Location = New System.Drawing.Point(24, 548)
        Me.lblBitteWarten.Name = "lblBitteWarten"
        Me.lblBitteWarten.Size = New System.Drawing.Size(344, 24)
        Me.lblBitteWarten.TabIndex = 322
        Me.lblBitteWarten.Text = "Update wird ausgeführt, bitte warten!"
        Me.lblBitteWarten.Visible = False
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.SystemColors.Window
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(16, 240)
        Me.txtLog.MaxLength = 500000
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(672, 288)
        Me.txtLog.TabIndex = 321
        '
        'lblReaderVersionNachricht
        '
        Me.lblReaderVersionNachricht.BackColor = System.Drawing.Color.Transparent
        Me.lblReaderVersionNachricht.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReaderVersionNachricht.ForeColor = System.Drawing.Color.Red
        Me.lblReaderVersionNachricht.Location = New System.Drawing.Point(13, 163)
        Me.lblReaderVersionNachricht.Name = "lblReaderVersionNachricht"
        Me.lblReaderVersionNachricht.Size = New System.Drawing.Size(675, 24)
        Me.lblReaderVersionNachricht.TabIndex = 347
        Me.lblReaderVersionNachricht.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblReaderVersionNachricht.Visible = False
        '
        'butMISALORUpdate
        '
        Appearance5.Image = My.Resources.picRefreshUpdate32
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butMISALORUpdate.Appearance = Appearance5
        Me.butMISALORUpdate.BackColorInternal = System.Drawing.Color.Transparent
        Me.butMISALORUpdate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butMISALORUpdate.ImageSize = New System.Drawing.Size(32, 32)
        Me.butMISALORUpdate.Location = New System.Drawing.Point(493, 540)
        Me.butMISALORUpdate.Name = "butMISALORUpdate"
        Me.butMISALORUpdate.ShowFocusRect = False
        Me.butMISALORUpdate.Size = New System.Drawing.Size(96, 40)
        Me.butMISALORUpdate.TabIndex = 9
        Me.butMISALORUpdate.TabStop = False
        Me.butMISALORUpdate.Text = "MISALOR Update"
        '
        'butBeenden
        '
        Appearance6.Image = My.Resources.picCloseWindow32
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance6
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(32, 32)
        Me.butBeenden.Location = New System.Drawing.Point(595, 540)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(93, 40)
        Me.butBeenden.TabIndex = 10
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Beenden"
        '
        'UltraTabControl1
        '
        Appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance7.BorderColor = System.Drawing.Color.Transparent
        Appearance7.FontData.Name = "Segoe UI"
        Appearance7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.UltraTabControl1.Appearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.UltraTabControl1.ClientAreaAppearance = Appearance8
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.butMISALORUpdate, Me.butBeenden})
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(711, 645)
        Me.UltraTabControl1.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.UltraTabControl1.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.UltraTabControl1.TabIndex = 344
        Me.UltraTabControl1.TabPadding = New System.Drawing.Size(5, 5)
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance9.ForeColor = System.Drawing.Color.White
        UltraTab1.SelectedAppearance = Appearance9
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "Web Update Lokal"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.UseAppStyling = False
        Me.UltraTabControl1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabControl1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butMISALORUpdate)
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.butBeenden)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(709, 615)
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(727, 32)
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
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 677)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(727, 8)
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
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 645)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(719, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 645)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmLokalWebUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(727, 685)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmLokalWebUpdate"
        Me.Text = "MISALOR Reader Web Update"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.picAnimation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butMISALORUpdate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Public WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents lblBitteWarten As System.Windows.Forms.Label
    Friend WithEvents butMeldungenLogfile As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblMeldungen As System.Windows.Forms.Label
    Friend WithEvents chkErinnerung As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butDetails As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pgbGesamt As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkMD5Inkl As System.Windows.Forms.CheckBox
    Friend WithEvents butAbbrechen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pgbFile As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents lblFileDownload As System.Windows.Forms.Label
    Friend WithEvents lblReaderVersionNachricht As System.Windows.Forms.Label
    Public WithEvents picAnimation As System.Windows.Forms.PictureBox
End Class

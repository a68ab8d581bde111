<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKommentar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabKommentar As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSchreiben As Infragistics.Win.Misc.UltraButton
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txtErstelltAm As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblErstelltAm As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtKommentar As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblGeaendertAm As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtGeaendertAm As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblKommentar As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDokumentTitel As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblAnsprechpartner As Infragistics.Win.Misc.UltraLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tabKommentar = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.txtErstelltAm = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblErstelltAm = New Infragistics.Win.Misc.UltraLabel
        Me.txtKommentar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblGeaendertAm = New Infragistics.Win.Misc.UltraLabel
        Me.txtGeaendertAm = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblKommentar = New Infragistics.Win.Misc.UltraLabel
        Me.txtDokumentTitel = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblAnsprechpartner = New Infragistics.Win.Misc.UltraLabel
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.butSchreiben = New Infragistics.Win.Misc.UltraButton
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tabKommentar.SuspendLayout()
        CType(Me.txtErstelltAm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKommentar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGeaendertAm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDokumentTitel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabKommentar
        '
        Me.tabKommentar.Controls.Add(Me.txtErstelltAm)
        Me.tabKommentar.Controls.Add(Me.lblErstelltAm)
        Me.tabKommentar.Controls.Add(Me.txtKommentar)
        Me.tabKommentar.Controls.Add(Me.lblGeaendertAm)
        Me.tabKommentar.Controls.Add(Me.txtGeaendertAm)
        Me.tabKommentar.Controls.Add(Me.lblKommentar)
        Me.tabKommentar.Controls.Add(Me.txtDokumentTitel)
        Me.tabKommentar.Controls.Add(Me.lblAnsprechpartner)
        Me.tabKommentar.Controls.Add(Me.butBeenden)
        Me.tabKommentar.Controls.Add(Me.butSchreiben)
        Me.tabKommentar.Location = New System.Drawing.Point(1, 22)
        Me.tabKommentar.Name = "tabKommentar"
        Me.tabKommentar.Size = New System.Drawing.Size(658, 304)
        '
        'txtErstelltAm
        '
        Me.txtErstelltAm.Location = New System.Drawing.Point(120, 49)
        Me.txtErstelltAm.MaxLength = 0
        Me.txtErstelltAm.Name = "txtErstelltAm"
        Me.txtErstelltAm.ReadOnly = True
        Me.txtErstelltAm.Size = New System.Drawing.Size(512, 21)
        Me.txtErstelltAm.TabIndex = 21
        Me.txtErstelltAm.TabStop = False
        '
        'lblErstelltAm
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.lblErstelltAm.Appearance = Appearance1
        Me.lblErstelltAm.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblErstelltAm.Location = New System.Drawing.Point(5, 53)
        Me.lblErstelltAm.Name = "lblErstelltAm"
        Me.lblErstelltAm.Size = New System.Drawing.Size(109, 14)
        Me.lblErstelltAm.TabIndex = 369
        Me.lblErstelltAm.Text = "Erstellt am:"
        '
        'txtKommentar
        '
        Me.txtKommentar.Location = New System.Drawing.Point(120, 103)
        Me.txtKommentar.MaxLength = 0
        Me.txtKommentar.Multiline = True
        Me.txtKommentar.Name = "txtKommentar"
        Me.txtKommentar.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtKommentar.Size = New System.Drawing.Size(512, 129)
        Me.txtKommentar.TabIndex = 1
        '
        'lblGeaendertAm
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.lblGeaendertAm.Appearance = Appearance2
        Me.lblGeaendertAm.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblGeaendertAm.Location = New System.Drawing.Point(5, 80)
        Me.lblGeaendertAm.Name = "lblGeaendertAm"
        Me.lblGeaendertAm.Size = New System.Drawing.Size(109, 14)
        Me.lblGeaendertAm.TabIndex = 365
        Me.lblGeaendertAm.Text = "Geändert am:"
        '
        'txtGeaendertAm
        '
        Me.txtGeaendertAm.Location = New System.Drawing.Point(120, 76)
        Me.txtGeaendertAm.MaxLength = 0
        Me.txtGeaendertAm.Name = "txtGeaendertAm"
        Me.txtGeaendertAm.ReadOnly = True
        Me.txtGeaendertAm.Size = New System.Drawing.Size(512, 21)
        Me.txtGeaendertAm.TabIndex = 23
        Me.txtGeaendertAm.TabStop = False
        '
        'lblKommentar
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.lblKommentar.Appearance = Appearance3
        Me.lblKommentar.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblKommentar.Location = New System.Drawing.Point(5, 107)
        Me.lblKommentar.Name = "lblKommentar"
        Me.lblKommentar.Size = New System.Drawing.Size(109, 14)
        Me.lblKommentar.TabIndex = 366
        Me.lblKommentar.Text = "Kommentar:"
        '
        'txtDokumentTitel
        '
        Me.txtDokumentTitel.Location = New System.Drawing.Point(120, 22)
        Me.txtDokumentTitel.MaxLength = 0
        Me.txtDokumentTitel.Name = "txtDokumentTitel"
        Me.txtDokumentTitel.ReadOnly = True
        Me.txtDokumentTitel.Size = New System.Drawing.Size(512, 21)
        Me.txtDokumentTitel.TabIndex = 20
        Me.txtDokumentTitel.TabStop = False
        '
        'lblAnsprechpartner
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.lblAnsprechpartner.Appearance = Appearance4
        Me.lblAnsprechpartner.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblAnsprechpartner.Location = New System.Drawing.Point(5, 26)
        Me.lblAnsprechpartner.Name = "lblAnsprechpartner"
        Me.lblAnsprechpartner.Size = New System.Drawing.Size(109, 14)
        Me.lblAnsprechpartner.TabIndex = 367
        Me.lblAnsprechpartner.Text = "Titel:"
        '
        'butBeenden
        '
        Appearance5.Image = My.Resources.picCloseWindow32
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butBeenden.Appearance = Appearance5
        Me.butBeenden.BackColorInternal = System.Drawing.Color.Transparent
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.ImageSize = New System.Drawing.Size(32, 32)
        Me.butBeenden.Location = New System.Drawing.Point(544, 250)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(88, 42)
        Me.butBeenden.TabIndex = 11
        Me.butBeenden.Text = "Beenden"
        '
        'butSchreiben
        '
        Appearance6.Image = My.Resources.picSave32
        Appearance6.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance6.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.butSchreiben.Appearance = Appearance6
        Me.butSchreiben.BackColorInternal = System.Drawing.Color.Transparent
        Me.butSchreiben.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchreiben.ImageSize = New System.Drawing.Size(32, 32)
        Me.butSchreiben.Location = New System.Drawing.Point(435, 250)
        Me.butSchreiben.Name = "butSchreiben"
        Me.butSchreiben.ShowFocusRect = False
        Me.butSchreiben.Size = New System.Drawing.Size(103, 42)
        Me.butSchreiben.TabIndex = 10
        Me.butSchreiben.Text = "Speichern"
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(676, 32)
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
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 359)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(676, 8)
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
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 327)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(668, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 327)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.tabKommentar)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowButtonSeparators = True
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(660, 327)
        Me.UltraTabControl1.TabIndex = 346
        Me.UltraTabControl1.TabPageMargins.Left = 0
        UltraTab1.TabPage = Me.tabKommentar
        UltraTab1.Text = "Kommentar bearbeiten"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(658, 304)
        '
        'frmKommentar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(676, 367)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmKommentar"
        Me.Text = "MISALOR Reader Kommentar"
        Me.tabKommentar.ResumeLayout(False)
        Me.tabKommentar.PerformLayout()
        CType(Me.txtErstelltAm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKommentar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGeaendertAm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDokumentTitel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

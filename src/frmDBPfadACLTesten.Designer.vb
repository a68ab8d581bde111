<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBPfadACLTesten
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Appearance7 = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Appearance8 = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Appearance9 = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Appearance10 = New Infragistics.Win.Appearance()
        Appearance11 = New Infragistics.Win.Appearance()
        Appearance12 = New Infragistics.Win.Appearance()
        Appearance13 = New Infragistics.Win.Appearance()
        UltraTab5 = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Appearance14 = New Infragistics.Win.Appearance()
        Appearance15 = New Infragistics.Win.Appearance()
        Me.tabPermDatenPfad = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtMeldungDatenpfad = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dgListeDatenpfad = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabPermDatenDatei = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtMeldungDatendatei = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dgListeDatendatei = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabPermINIPfad = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtMeldungINIPfad = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dgListeINIPfad = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabPermINIDatei = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtMeldungINIDatei = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dgListeINIDatei = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabSeite01 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tabGesamtPfade = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1Testen = New Infragistics.Win.Misc.UltraButton()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabPermDatenPfad.SuspendLayout()
        CType(Me.txtMeldungDatenpfad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgListeDatenpfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPermDatenDatei.SuspendLayout()
        CType(Me.txtMeldungDatendatei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgListeDatendatei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPermINIPfad.SuspendLayout()
        CType(Me.txtMeldungINIPfad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgListeINIPfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPermINIDatei.SuspendLayout()
        CType(Me.txtMeldungINIDatei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgListeINIDatei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeite01.SuspendLayout()
        CType(Me.tabGesamtPfade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamtPfade.SuspendLayout()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabPermDatenPfad
        '
        Me.tabPermDatenPfad.Controls.Add(Me.txtMeldungDatenpfad)
        Me.tabPermDatenPfad.Controls.Add(Me.dgListeDatenpfad)
        Me.tabPermDatenPfad.Location = New System.Drawing.Point(1, 28)
        Me.tabPermDatenPfad.Name = "tabPermDatenPfad"
        Me.tabPermDatenPfad.Size = New System.Drawing.Size(574, 217)
        '
        'txtMeldungDatenpfad
        '
        Me.txtMeldungDatenpfad.Location = New System.Drawing.Point(3, 3)
        Me.txtMeldungDatenpfad.Multiline = True
        Me.txtMeldungDatenpfad.Name = "txtMeldungDatenpfad"
        Me.txtMeldungDatenpfad.ReadOnly = True
        Me.txtMeldungDatenpfad.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtMeldungDatenpfad.Size = New System.Drawing.Size(568, 50)
        Me.txtMeldungDatenpfad.TabIndex = 368
        '
        'dgListeDatenpfad
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackColorDisabled = System.Drawing.Color.White
        Appearance1.BackColorDisabled2 = System.Drawing.Color.White
        Me.dgListeDatenpfad.DisplayLayout.Appearance = Appearance1
        Me.dgListeDatenpfad.DisplayLayout.InterBandSpacing = 10
        Me.dgListeDatenpfad.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgListeDatenpfad.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgListeDatenpfad.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgListeDatenpfad.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgListeDatenpfad.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgListeDatenpfad.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgListeDatenpfad.DisplayLayout.UseFixedHeaders = True
        Me.dgListeDatenpfad.Location = New System.Drawing.Point(3, 59)
        Me.dgListeDatenpfad.Name = "dgListeDatenpfad"
        Me.dgListeDatenpfad.Size = New System.Drawing.Size(568, 161)
        Me.dgListeDatenpfad.TabIndex = 371
        '
        'tabPermDatenDatei
        '
        Me.tabPermDatenDatei.Controls.Add(Me.txtMeldungDatendatei)
        Me.tabPermDatenDatei.Controls.Add(Me.dgListeDatendatei)
        Me.tabPermDatenDatei.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabPermDatenDatei.Name = "tabPermDatenDatei"
        Me.tabPermDatenDatei.Size = New System.Drawing.Size(574, 217)
        '
        'txtMeldungDatendatei
        '
        Me.txtMeldungDatendatei.Location = New System.Drawing.Point(3, 3)
        Me.txtMeldungDatendatei.Multiline = True
        Me.txtMeldungDatendatei.Name = "txtMeldungDatendatei"
        Me.txtMeldungDatendatei.ReadOnly = True
        Me.txtMeldungDatendatei.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtMeldungDatendatei.Size = New System.Drawing.Size(568, 50)
        Me.txtMeldungDatendatei.TabIndex = 368
        '
        'dgListeDatendatei
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColor2 = System.Drawing.Color.White
        Appearance2.BackColorDisabled = System.Drawing.Color.White
        Appearance2.BackColorDisabled2 = System.Drawing.Color.White
        Me.dgListeDatendatei.DisplayLayout.Appearance = Appearance2
        Me.dgListeDatendatei.DisplayLayout.InterBandSpacing = 10
        Me.dgListeDatendatei.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgListeDatendatei.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgListeDatendatei.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgListeDatendatei.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgListeDatendatei.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgListeDatendatei.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgListeDatendatei.DisplayLayout.UseFixedHeaders = True
        Me.dgListeDatendatei.Location = New System.Drawing.Point(3, 59)
        Me.dgListeDatendatei.Name = "dgListeDatendatei"
        Me.dgListeDatendatei.Size = New System.Drawing.Size(568, 161)
        Me.dgListeDatendatei.TabIndex = 371
        '
        'tabPermINIPfad
        '
        Me.tabPermINIPfad.Controls.Add(Me.txtMeldungINIPfad)
        Me.tabPermINIPfad.Controls.Add(Me.dgListeINIPfad)
        Me.tabPermINIPfad.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabPermINIPfad.Name = "tabPermINIPfad"
        Me.tabPermINIPfad.Size = New System.Drawing.Size(574, 217)
        '
        'txtMeldungINIPfad
        '
        Me.txtMeldungINIPfad.Location = New System.Drawing.Point(3, 3)
        Me.txtMeldungINIPfad.Multiline = True
        Me.txtMeldungINIPfad.Name = "txtMeldungINIPfad"
        Me.txtMeldungINIPfad.ReadOnly = True
        Me.txtMeldungINIPfad.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtMeldungINIPfad.Size = New System.Drawing.Size(568, 50)
        Me.txtMeldungINIPfad.TabIndex = 368
        '
        'dgListeINIPfad
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.White
        Appearance3.BackColorDisabled = System.Drawing.Color.White
        Appearance3.BackColorDisabled2 = System.Drawing.Color.White
        Me.dgListeINIPfad.DisplayLayout.Appearance = Appearance3
        Me.dgListeINIPfad.DisplayLayout.InterBandSpacing = 10
        Me.dgListeINIPfad.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgListeINIPfad.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgListeINIPfad.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgListeINIPfad.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgListeINIPfad.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgListeINIPfad.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgListeINIPfad.DisplayLayout.UseFixedHeaders = True
        Me.dgListeINIPfad.Location = New System.Drawing.Point(3, 59)
        Me.dgListeINIPfad.Name = "dgListeINIPfad"
        Me.dgListeINIPfad.Size = New System.Drawing.Size(568, 161)
        Me.dgListeINIPfad.TabIndex = 371
        '
        'tabPermINIDatei
        '
        Me.tabPermINIDatei.Controls.Add(Me.txtMeldungINIDatei)
        Me.tabPermINIDatei.Controls.Add(Me.dgListeINIDatei)
        Me.tabPermINIDatei.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabPermINIDatei.Name = "tabPermINIDatei"
        Me.tabPermINIDatei.Size = New System.Drawing.Size(574, 217)
        '
        'txtMeldungINIDatei
        '
        Me.txtMeldungINIDatei.Location = New System.Drawing.Point(3, 3)
        Me.txtMeldungINIDatei.Multiline = True
        Me.txtMeldungINIDatei.Name = "txtMeldungINIDatei"
        Me.txtMeldungINIDatei.ReadOnly = True
        Me.txtMeldungINIDatei.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtMeldungINIDatei.Size = New System.Drawing.Size(568, 50)
        Me.txtMeldungINIDatei.TabIndex = 368
        '
        'dgListeINIDatei
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Appearance4.BackColor2 = System.Drawing.Color.White
        Appearance4.BackColorDisabled = System.Drawing.Color.White
        Appearance4.BackColorDisabled2 = System.Drawing.Color.White
        Me.dgListeINIDatei.DisplayLayout.Appearance = Appearance4
        Me.dgListeINIDatei.DisplayLayout.InterBandSpacing = 10
        Me.dgListeINIDatei.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgListeINIDatei.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgListeINIDatei.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgListeINIDatei.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgListeINIDatei.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgListeINIDatei.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgListeINIDatei.DisplayLayout.UseFixedHeaders = True
        Me.dgListeINIDatei.Location = New System.Drawing.Point(3, 59)
        Me.dgListeINIDatei.Name = "dgListeINIDatei"
        Me.dgListeINIDatei.Size = New System.Drawing.Size(568, 161)
        Me.dgListeINIDatei.TabIndex = 371
        '
        'tabSeite01
        '
        Me.tabSeite01.Controls.Add(Me.tabGesamtPfade)
        Me.tabSeite01.Controls.Add(Me.butTab1Abbruch)
        Me.tabSeite01.Controls.Add(Me.butTab1Testen)
        Me.tabSeite01.Location = New System.Drawing.Point(1, 51)
        Me.tabSeite01.Name = "tabSeite01"
        Me.tabSeite01.Size = New System.Drawing.Size(598, 308)
        '
        'tabGesamtPfade
        '
        Appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance5.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance5.BorderColor = System.Drawing.Color.Transparent
        Appearance5.FontData.BoldAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.White
        Me.tabGesamtPfade.Appearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabGesamtPfade.ClientAreaAppearance = Appearance6
        Me.tabGesamtPfade.Controls.Add(Me.tabPermINIDatei)
        Me.tabGesamtPfade.Controls.Add(Me.tabPermINIPfad)
        Me.tabGesamtPfade.Controls.Add(Me.tabPermDatenDatei)
        Me.tabGesamtPfade.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabGesamtPfade.Controls.Add(Me.tabPermDatenPfad)
        Me.tabGesamtPfade.Location = New System.Drawing.Point(11, 3)
        Me.tabGesamtPfade.Name = "tabGesamtPfade"
        Me.tabGesamtPfade.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabGesamtPfade.Size = New System.Drawing.Size(576, 246)
        Me.tabGesamtPfade.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamtPfade.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamtPfade.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamtPfade.TabIndex = 372
        Me.tabGesamtPfade.TabPadding = New System.Drawing.Size(5, 5)
        UltraTab1.Key = "Datenpfad"
        Appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance7.ForeColor = System.Drawing.Color.White
        UltraTab1.SelectedAppearance = Appearance7
        UltraTab1.TabPage = Me.tabPermDatenPfad
        UltraTab1.Tag = "Datenpfad"
        UltraTab1.Text = "Datenpfad"
        UltraTab2.Key = "Datendatei"
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance8.ForeColor = System.Drawing.Color.White
        UltraTab2.SelectedAppearance = Appearance8
        UltraTab2.TabPage = Me.tabPermDatenDatei
        UltraTab2.Tag = "Datendatei"
        UltraTab2.Text = "Datendatei"
        UltraTab3.Key = "INI-Pfad"
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance9.ForeColor = System.Drawing.Color.White
        UltraTab3.SelectedAppearance = Appearance9
        UltraTab3.TabPage = Me.tabPermINIPfad
        UltraTab3.Tag = "INI-Pfad"
        UltraTab3.Text = "INI-Pfad"
        UltraTab4.Key = "INI-Datei"
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance10.ForeColor = System.Drawing.Color.White
        UltraTab4.SelectedAppearance = Appearance10
        UltraTab4.TabPage = Me.tabPermINIDatei
        UltraTab4.Tag = "INI-Datei"
        UltraTab4.Text = "INI-Datei"
        Me.tabGesamtPfade.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.tabGesamtPfade.UseAppStyling = False
        Me.tabGesamtPfade.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.tabGesamtPfade.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(574, 217)
        '
        'butTab1Abbruch
        '
        Appearance11.FontData.Name = "Verdana"
        Appearance11.Image = My.Resources.picDelete32
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextVAlignAsString = "Middle"
        Me.butTab1Abbruch.Appearance = Appearance11
        Me.butTab1Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Abbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Abbruch.ImageSize = New System.Drawing.Size(32, 32)
        Me.butTab1Abbruch.Location = New System.Drawing.Point(480, 255)
        Me.butTab1Abbruch.Name = "butTab1Abbruch"
        Me.butTab1Abbruch.ShowFocusRect = False
        Me.butTab1Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1Abbruch.TabIndex = 367
        Me.butTab1Abbruch.Text = "Beenden"
        '
        'butTab1Testen
        '
        Appearance12.Image = My.Resources.picFirewallHelp32
        Appearance12.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance12.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance12.TextHAlignAsString = "Left"
        Appearance12.TextVAlignAsString = "Middle"
        Me.butTab1Testen.Appearance = Appearance12
        Me.butTab1Testen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Testen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Testen.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1Testen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Testen.Location = New System.Drawing.Point(11, 255)
        Me.butTab1Testen.Name = "butTab1Testen"
        Me.butTab1Testen.ShowFocusRect = False
        Me.butTab1Testen.Size = New System.Drawing.Size(130, 42)
        Me.butTab1Testen.TabIndex = 362
        Me.butTab1Testen.Text = "Datenpfad testen"
        Me.butTab1Testen.Visible = False
        '
        'tabGesamt
        '
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Appearance13.BackColor2 = System.Drawing.Color.Transparent
        Appearance13.BorderColor = System.Drawing.Color.Transparent
        Appearance13.BorderColor2 = System.Drawing.Color.Transparent
        Appearance13.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance13.FontData.BoldAsString = "True"
        Appearance13.FontData.Name = "Verdana"
        Appearance13.FontData.SizeInPoints = 10.0!
        Appearance13.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance13.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.tabGesamt.Appearance = Appearance13
        Me.tabGesamt.Controls.Add(Me.tabSeite01)
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGesamt.ImageSize = New System.Drawing.Size(32, 32)
        Me.tabGesamt.Location = New System.Drawing.Point(0, 100)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabGesamt.ShowToolTips = False
        Me.tabGesamt.Size = New System.Drawing.Size(600, 360)
        Me.tabGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamt.TabCloseButtonVisibility = Infragistics.Win.UltraWinTabs.TabCloseButtonVisibility.Never
        Me.tabGesamt.TabIndex = 344
        Me.tabGesamt.TabPageMargins.Left = 0
        Appearance14.Image = My.Resources.butStep1
        UltraTab5.Appearance = Appearance14
        UltraTab5.Key = "Lizenzkey"
        UltraTab5.TabPage = Me.tabSeite01
        UltraTab5.Text = "Berechtigungen testen"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5})
        Me.tabGesamt.TabSize = New System.Drawing.Size(0, 50)
        Me.tabGesamt.TabsPerRow = 2
        Me.tabGesamt.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(598, 308)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 100)
        Me.Panel1.TabIndex = 349
        '
        'UltraTextEditor1
        '
        Me.UltraTextEditor1.Location = New System.Drawing.Point(3, 3)
        Me.UltraTextEditor1.Multiline = True
        Me.UltraTextEditor1.Name = "UltraTextEditor1"
        Me.UltraTextEditor1.ReadOnly = True
        Me.UltraTextEditor1.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.UltraTextEditor1.Size = New System.Drawing.Size(568, 50)
        Me.UltraTextEditor1.TabIndex = 368
        '
        'UltraGrid1
        '
        Appearance15.BackColor = System.Drawing.Color.White
        Appearance15.BackColor2 = System.Drawing.Color.White
        Appearance15.BackColorDisabled = System.Drawing.Color.White
        Appearance15.BackColorDisabled2 = System.Drawing.Color.White
        Me.UltraGrid1.DisplayLayout.Appearance = Appearance15
        Me.UltraGrid1.DisplayLayout.InterBandSpacing = 10
        Me.UltraGrid1.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGrid1.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.UltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid1.DisplayLayout.UseFixedHeaders = True
        Me.UltraGrid1.Location = New System.Drawing.Point(3, 59)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(568, 146)
        Me.UltraGrid1.TabIndex = 371
        '
        'frmDBPfadACLTesten
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.picBackgroundAssistent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 460)
        Me.Controls.Add(Me.tabGesamt)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDBPfadACLTesten"
        Me.Text = "MISALOR Reader - Online-Verbindung testen"
        Me.tabPermDatenPfad.ResumeLayout(False)
        Me.tabPermDatenPfad.PerformLayout()
        CType(Me.txtMeldungDatenpfad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgListeDatenpfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPermDatenDatei.ResumeLayout(False)
        Me.tabPermDatenDatei.PerformLayout()
        CType(Me.txtMeldungDatendatei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgListeDatendatei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPermINIPfad.ResumeLayout(False)
        Me.tabPermINIPfad.PerformLayout()
        CType(Me.txtMeldungINIPfad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgListeINIPfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPermINIDatei.ResumeLayout(False)
        Me.tabPermINIDatei.PerformLayout()
        CType(Me.txtMeldungINIDatei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgListeINIDatei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeite01.ResumeLayout(False)
        CType(Me.tabGesamtPfade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamtPfade.ResumeLayout(False)
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabSeite01 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butTab1Testen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMeldungDatenpfad As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents dgListeDatenpfad As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tabGesamtPfade As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabPermDatenPfad As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabPermINIDatei As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtMeldungINIDatei As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents dgListeINIDatei As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tabPermINIPfad As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtMeldungINIPfad As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents dgListeINIPfad As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tabPermDatenDatei As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtMeldungDatendatei As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents dgListeDatendatei As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTextEditor1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents timStart As System.Windows.Forms.Timer
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStart
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code"

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents panInhalt As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents frmStart_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabLogbuch As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabWillkommen As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panMISALORBack As System.Windows.Forms.Panel
    Friend WithEvents panLogbuchBack As System.Windows.Forms.Panel
    Private WithEvents dgArtikel As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtNews As System.Windows.Forms.RichTextBox
    Friend WithEvents picNews As System.Windows.Forms.PictureBox
    Friend WithEvents webStartWerbung As System.Windows.Forms.WebBrowser
    Friend WithEvents timBeenden As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents timSysStart As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStart))
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Dokument")
        Dim RibbonGroup2 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("CockpitInhalt")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu Bar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.webStartWerbung = New System.Windows.Forms.WebBrowser()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tabWillkommen = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panMISALORBack = New System.Windows.Forms.Panel()
        Me.panInhalt = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNews = New System.Windows.Forms.RichTextBox()
        Me.picNews = New System.Windows.Forms.PictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabLogbuch = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panLogbuchBack = New System.Windows.Forms.Panel()
        Me.dgArtikel = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.frmStart_Fill_Panel = New System.Windows.Forms.Panel()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me._frmRTFDocument_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.timBeenden = New System.Windows.Forms.Timer(Me.components)
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.timSysStart = New System.Windows.Forms.Timer(Me.components)
        Me.UltraTabPageControl3.SuspendLayout()
        Me.tabWillkommen.SuspendLayout()
        Me.panMISALORBack.SuspendLayout()
        Me.panInhalt.SuspendLayout()
        CType(Me.picNews, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLogbuch.SuspendLayout()
        Me.panLogbuchBack.SuspendLayout()
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmStart_Fill_Panel.SuspendLayout()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.webStartWerbung)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 29)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(922, 564)
        '
        'webStartWerbung
        '
        Me.webStartWerbung.ContextMenuStrip = Me.ContextMenuStrip1
        Me.webStartWerbung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webStartWerbung.Location = New System.Drawing.Point(0, 0)
        Me.webStartWerbung.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webStartWerbung.Name = "webStartWerbung"
        Me.webStartWerbung.ScrollBarsEnabled = False
        Me.webStartWerbung.Size = New System.Drawing.Size(922, 564)
        Me.webStartWerbung.TabIndex = 83
        Me.webStartWerbung.Url = New System.Uri("", System.UriKind.Relative)
        Me.webStartWerbung.WebBrowserShortcutsEnabled = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'tabWillkommen
        '
        Me.tabWillkommen.Controls.Add(Me.panMISALORBack)
        Me.tabWillkommen.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabWillkommen.Name = "tabWillkommen"
        Me.tabWillkommen.Size = New System.Drawing.Size(922, 565)
        '
        'panMISALORBack
        '
        Me.panMISALORBack.BackColor = System.Drawing.Color.White
        Me.panMISALORBack.Controls.Add(Me.panInhalt)
        Me.panMISALORBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMISALORBack.Location = New System.Drawing.Point(0, 0)
        Me.panMISALORBack.Name = "panMISALORBack"
        Me.panMISALORBack.Size = New System.Drawing.Size(922, 565)
        Me.panMISALORBack.TabIndex = 82
        '
        'panInhalt
        '
        Me.panInhalt.Controls.Add(Me.Label9)
        Me.panInhalt.Controls.Add(Me.Label8)
        Me.panInhalt.Controls.Add(Me.Label2)
        Me.panInhalt.Controls.Add(Me.Label5)
        Me.panInhalt.Controls.Add(Me.Label4)
        Me.panInhalt.Controls.Add(Me.Label3)
        Me.panInhalt.Controls.Add(Me.Label7)
        Me.panInhalt.Controls.Add(Me.Label1)
        Me.panInhalt.Controls.Add(Me.txtNews)
        Me.panInhalt.Controls.Add(Me.picNews)
        Me.panInhalt.Controls.Add(Me.picLogo)
        Me.panInhalt.Controls.Add(Me.Label6)
        Me.panInhalt.Location = New System.Drawing.Point(0, 0)
        Me.panInhalt.Name = "panInhalt"
        Me.panInhalt.Size = New System.Drawing.Size(750, 650)
        Me.panInhalt.TabIndex = 81
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(24, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(704, 40)
        Me.Label9.TabIndex = 91
        Me.Label9.Text = "MISALOR - Technisches Regelwerk - Digital"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(48, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(304, 18)
        Me.Label8.TabIndex = 90
        Me.Label8.Text = "Impressum:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(360, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(304, 18)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "MISALOR Verlag GmbH"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(360, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(304, 16)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "Fax: ++ 49 (0) 1234 / 56 78 91"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(360, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(296, 16)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Fon: ++ 49 (0) 1234 / 56 78 90"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(360, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 16)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "D-00000 Musterstadt"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(360, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 18)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "Musterstr. 1"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(128, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(472, 16)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "mit der Software"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNews
        '
        Me.txtNews.BackColor = System.Drawing.Color.White
        Me.txtNews.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNews.Location = New System.Drawing.Point(20, 304)
        Me.txtNews.Name = "txtNews"
        Me.txtNews.ReadOnly = True
        Me.txtNews.Size = New System.Drawing.Size(500, 336)
        Me.txtNews.TabIndex = 82
        Me.txtNews.TabStop = False
        Me.txtNews.Text = ""
        '
        'picNews
        '
        Me.picNews.Location = New System.Drawing.Point(536, 304)
        Me.picNews.Name = "picNews"
        Me.picNews.Size = New System.Drawing.Size(200, 336)
        Me.picNews.TabIndex = 81
        Me.picNews.TabStop = False
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(50, 12)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(651, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(128, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(472, 40)
        Me.Label6.TabIndex = 79
        Me.Label6.Text = "MISALOR Reader"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tabLogbuch
        '
        Me.tabLogbuch.Controls.Add(Me.panLogbuchBack)
        Me.tabLogbuch.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabLogbuch.Name = "tabLogbuch"
        Me.tabLogbuch.Size = New System.Drawing.Size(922, 565)
        '
        'panLogbuchBack
        '
        Me.panLogbuchBack.BackColor = System.Drawing.Color.White
        Me.panLogbuchBack.Controls.Add(Me.dgArtikel)
        Me.panLogbuchBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLogbuchBack.Location = New System.Drawing.Point(0, 0)
        Me.panLogbuchBack.Name = "panLogbuchBack"
        Me.panLogbuchBack.Size = New System.Drawing.Size(922, 565)
        Me.panLogbuchBack.TabIndex = 0
        '
        'dgArtikel
        '
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgArtikel.DisplayLayout.Appearance = Appearance8
        Me.dgArtikel.DisplayLayout.InterBandSpacing = 10
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Me.dgArtikel.DisplayLayout.Override.CardAreaAppearance = Appearance11
        Me.dgArtikel.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance12.ForeColor = System.Drawing.Color.Black
        Appearance12.TextHAlignAsString = "Left"
        Appearance12.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgArtikel.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.dgArtikel.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance13.BorderColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgArtikel.DisplayLayout.Override.RowAppearance = Appearance13
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dgArtikel.DisplayLayout.Override.RowSelectorAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance15.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance15.ForeColor = System.Drawing.Color.Black
        Me.dgArtikel.DisplayLayout.Override.SelectedRowAppearance = Appearance15
        Me.dgArtikel.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgArtikel.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgArtikel.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgArtikel.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgArtikel.DisplayLayout.UseFixedHeaders = True
        Me.dgArtikel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgArtikel.Location = New System.Drawing.Point(0, 0)
        Me.dgArtikel.Name = "dgArtikel"
        Me.dgArtikel.Size = New System.Drawing.Size(922, 565)
        Me.dgArtikel.TabIndex = 20
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(922, 565)
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(922, 565)
        '
        'ImageListTreeView1
        '
        Me.ImageListTreeView1.ImageStream = CType(resources.GetObject("ImageListTreeView1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView1.Images.SetKeyName(0, "")
        Me.ImageListTreeView1.Images.SetKeyName(1, "")
        Me.ImageListTreeView1.Images.SetKeyName(2, "")
        Me.ImageListTreeView1.Images.SetKeyName(3, "")
        Me.ImageListTreeView1.Images.SetKeyName(4, "")
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 744)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(928, 1)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        RibbonTab1.Caption = "Dokument"
        RibbonGroup2.Caption = "Inhalt"
        RibbonGroup2.MergeOrder = 10
        ButtonTool1.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool1.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup2})
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1})
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.SettingsKey = "frmPDF.RTFUltraToolbarsManager"
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2013
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.Text = "Standard"
        UltraToolbar2.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance9.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool3.SharedPropsInternal.Caption = "Fenster in Reader"
        Appearance5.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance5
        Appearance6.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool4.SharedPropsInternal.Caption = "Fenster aus Reader"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 149)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 594)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(927, 149)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 594)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmStart_Fill_Panel
        '
        Me.frmStart_Fill_Panel.Controls.Add(Me.tabGesamt)
        Me.frmStart_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmStart_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmStart_Fill_Panel.Location = New System.Drawing.Point(2, 149)
        Me.frmStart_Fill_Panel.Name = "frmStart_Fill_Panel"
        Me.frmStart_Fill_Panel.Size = New System.Drawing.Size(924, 594)
        Me.frmStart_Fill_Panel.TabIndex = 93
        '
        'tabGesamt
        '
        Appearance17.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance17.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance17.BorderColor = System.Drawing.Color.Transparent
        Appearance17.FontData.Name = "Segoe UI"
        Appearance17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tabGesamt.Appearance = Appearance17
        Appearance24.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabGesamt.ClientAreaAppearance = Appearance24
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Controls.Add(Me.tabLogbuch)
        Me.tabGesamt.Controls.Add(Me.tabWillkommen)
        Me.tabGesamt.Controls.Add(Me.UltraTabPageControl1)
        Me.tabGesamt.Controls.Add(Me.UltraTabPageControl2)
        Me.tabGesamt.Controls.Add(Me.UltraTabPageControl3)
        Me.tabGesamt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGesamt.Location = New System.Drawing.Point(0, 0)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabGesamt.ShowToolTips = False
        Me.tabGesamt.Size = New System.Drawing.Size(924, 594)
        Me.tabGesamt.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamt.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamt.TabIndex = 82
        Me.tabGesamt.TabPadding = New System.Drawing.Size(5, 5)
        UltraTab5.Key = "MISALORNews"
        Appearance26.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance26.ForeColor = System.Drawing.Color.White
        UltraTab5.SelectedAppearance = Appearance26
        UltraTab5.TabPage = Me.UltraTabPageControl3
        UltraTab5.Tag = "MISALOR News"
        UltraTab5.Text = "MISALOR News"
        UltraTab1.Key = "MISALOR"
        Appearance18.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance18.ForeColor = System.Drawing.Color.White
        UltraTab1.SelectedAppearance = Appearance18
        UltraTab1.TabPage = Me.tabWillkommen
        UltraTab1.Tag = "MISALOR"
        UltraTab1.Text = "MISALOR"
        UltraTab1.Visible = False
        UltraTab4.Key = "Logbuch"
        Appearance22.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance22.ForeColor = System.Drawing.Color.White
        UltraTab4.SelectedAppearance = Appearance22
        UltraTab4.TabPage = Me.tabLogbuch
        UltraTab4.Tag = "Logbuch"
        UltraTab4.Text = "Logbuch"
        UltraTab3.Key = "Abkuerzungen"
        Appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance23.ForeColor = System.Drawing.Color.White
        UltraTab3.SelectedAppearance = Appearance23
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Tag = "Abkuerzungen"
        UltraTab3.Text = "Abkürzungen"
        UltraTab2.Key = "Inhaltsuebersicht"
        Appearance25.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance25.ForeColor = System.Drawing.Color.White
        UltraTab2.SelectedAppearance = Appearance25
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Tag = "Inhaltsuebersicht"
        UltraTab2.Text = "Inhaltsübersicht"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5, UltraTab1, UltraTab4, UltraTab3, UltraTab2})
        Me.tabGesamt.UseAppStyling = False
        Me.tabGesamt.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(922, 564)
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Top
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Name = "_frmRTFDocument_Toolbars_Dock_Area_Top"
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(928, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Bottom
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 743)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Name = "_frmRTFDocument_Toolbars_Dock_Area_Bottom"
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(928, 1)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Left
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(1, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Name = "_frmRTFDocument_Toolbars_Dock_Area_Left"
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 594)
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Right
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(926, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Name = "_frmRTFDocument_Toolbars_Dock_Area_Right"
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 594)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'timBeenden
        '
        Me.timBeenden.Interval = 20000
        '
        'timStart
        '
        '
        'timSysStart
        '
        '
        'frmStart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(928, 745)
        Me.Controls.Add(Me.frmStart_Fill_Panel)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Top)
        Me.Name = "frmStart"
        Me.Text = "Willkommen"
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.tabWillkommen.ResumeLayout(False)
        Me.panMISALORBack.ResumeLayout(False)
        Me.panInhalt.ResumeLayout(False)
        Me.panInhalt.PerformLayout()
        CType(Me.picNews, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLogbuch.ResumeLayout(False)
        Me.panLogbuchBack.ResumeLayout(False)
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmStart_Fill_Panel.ResumeLayout(False)
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

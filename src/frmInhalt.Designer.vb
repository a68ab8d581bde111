<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInhalt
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook1 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInhalt))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Dokument")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("CockpitInhalt")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu Bar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchClear")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton2 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchSearch")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tvInhalt = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRTFDocument_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.panMainTopSearch = New Infragistics.Win.Misc.UltraPanel()
        Me.txtSearch = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblAnzahl = New Infragistics.Win.Misc.UltraLabel()
        Me.webSuchergebnis = New System.Windows.Forms.WebBrowser()
        Me.dgArtikel = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMainTopSearch.ClientArea.SuspendLayout()
        Me.panMainTopSearch.SuspendLayout()
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvInhalt
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BorderColor = System.Drawing.Color.Transparent
        Appearance1.BorderColor2 = System.Drawing.Color.Transparent
        Appearance1.FontData.Name = "Segoe UI"
        Appearance1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvInhalt.Appearance = Appearance1
        Me.tvInhalt.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvInhalt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvInhalt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvInhalt.ImageList = Me.ImageListTreeView1
        Me.tvInhalt.Location = New System.Drawing.Point(2, 149)
        Me.tvInhalt.Name = "tvInhalt"
        ScrollBarLook1.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvInhalt.ScrollBarLook = ScrollBarLook1
        Me.tvInhalt.ShowLines = False
        Me.tvInhalt.ShowRootLines = False
        Me.tvInhalt.Size = New System.Drawing.Size(986, 549)
        Me.tvInhalt.TabIndex = 1
        Me.tvInhalt.UseAppStyling = False
        Me.tvInhalt.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvInhalt.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'ImageListTreeView1
        '
        Me.ImageListTreeView1.ImageStream = CType(resources.GetObject("ImageListTreeView1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView1.Images.SetKeyName(0, "")
        Me.ImageListTreeView1.Images.SetKeyName(1, "picFolder16.png")
        Me.ImageListTreeView1.Images.SetKeyName(2, "picFolderOpen16.png")
        Me.ImageListTreeView1.Images.SetKeyName(3, "picDocument16.png")
        Me.ImageListTreeView1.Images.SetKeyName(4, "picDocumentDelete16.png")
        Me.ImageListTreeView1.Images.SetKeyName(5, "porange.gif")
        Me.ImageListTreeView1.Images.SetKeyName(6, "protl.gif")
        Me.ImageListTreeView1.Images.SetKeyName(7, "picDocumentError16.png")
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 699)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(990, 1)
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
        RibbonGroup1.Caption = "Inhalt"
        RibbonGroup1.MergeOrder = 10
        ButtonTool1.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool1.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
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
        Appearance2.Image = My.Resources.picFormImport32
        ButtonTool3.SharedPropsInternal.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = My.Resources.picFormImport16
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool3.SharedPropsInternal.Caption = "Fenster in Reader"
        Appearance4.Image = My.Resources.picFormExport32
        ButtonTool4.SharedPropsInternal.AppearancesLarge.Appearance = Appearance4
        Appearance5.Image = My.Resources.picFormExport16
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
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
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 549)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(989, 149)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 549)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Top
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Name = "_frmRTFDocument_Toolbars_Dock_Area_Top"
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(990, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Bottom
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 698)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Name = "_frmRTFDocument_Toolbars_Dock_Area_Bottom"
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(990, 1)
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
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 549)
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Right
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(988, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Name = "_frmRTFDocument_Toolbars_Dock_Area_Right"
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 549)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'panMainTopSearch
        '
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance6.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance6.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panMainTopSearch.Appearance = Appearance6
        '
        'panMainTopSearch.ClientArea
        '
        Me.panMainTopSearch.ClientArea.Controls.Add(Me.txtSearch)
        Me.panMainTopSearch.ClientArea.Controls.Add(Me.lblAnzahl)
        Me.panMainTopSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.panMainTopSearch.Location = New System.Drawing.Point(2, 149)
        Me.panMainTopSearch.Name = "panMainTopSearch"
        Me.panMainTopSearch.Size = New System.Drawing.Size(986, 40)
        Me.panMainTopSearch.TabIndex = 37
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtSearch.Appearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.BackColor2 = System.Drawing.Color.Transparent
        Appearance8.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance8.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance8.BorderColor = System.Drawing.Color.Transparent
        Appearance8.BorderColor2 = System.Drawing.Color.Transparent
        Appearance8.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance8.Image = My.Resources.picDeleteGray16
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton1.Appearance = Appearance8
        EditorButton1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton1.Key = "SearchClear"
        EditorButton1.Tag = "SearchClear"
        EditorButton1.Width = 22
        Appearance9.BackColor = System.Drawing.Color.Transparent
        Appearance9.BackColor2 = System.Drawing.Color.Transparent
        Appearance9.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance9.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance9.BorderColor = System.Drawing.Color.Transparent
        Appearance9.BorderColor2 = System.Drawing.Color.Transparent
        Appearance9.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance9.Image = My.Resources.picSearch2Gray16
        Appearance9.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance9.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton2.Appearance = Appearance9
        EditorButton2.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton2.Key = "SearchSearch"
        EditorButton2.Tag = "SearchSearch"
        EditorButton2.Width = 22
        Me.txtSearch.ButtonsRight.Add(EditorButton1)
        Me.txtSearch.ButtonsRight.Add(EditorButton2)
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(744, 8)
        Me.txtSearch.MaxLength = 35
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NullText = "Suche gesamt"
        Appearance10.FontData.ItalicAsString = "True"
        Appearance10.ForeColor = System.Drawing.Color.Silver
        Me.txtSearch.NullTextAppearance = Appearance10
        Me.txtSearch.Size = New System.Drawing.Size(231, 26)
        Me.txtSearch.TabIndex = 365
        Me.txtSearch.Visible = False
        '
        'lblAnzahl
        '
        Me.lblAnzahl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.BackColor2 = System.Drawing.Color.Transparent
        Appearance11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblAnzahl.Appearance = Appearance11
        Me.lblAnzahl.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnzahl.Location = New System.Drawing.Point(10, 10)
        Me.lblAnzahl.Name = "lblAnzahl"
        Me.lblAnzahl.Size = New System.Drawing.Size(728, 25)
        Me.lblAnzahl.TabIndex = 366
        Me.lblAnzahl.UseAppStyling = False
        '
        'webSuchergebnis
        '
        Me.webSuchergebnis.AllowWebBrowserDrop = False
        Me.webSuchergebnis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webSuchergebnis.IsWebBrowserContextMenuEnabled = False
        Me.webSuchergebnis.Location = New System.Drawing.Point(2, 189)
        Me.webSuchergebnis.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webSuchergebnis.Name = "webSuchergebnis"
        Me.webSuchergebnis.ScriptErrorsSuppressed = True
        Me.webSuchergebnis.Size = New System.Drawing.Size(986, 509)
        Me.webSuchergebnis.TabIndex = 384
        Me.webSuchergebnis.TabStop = False
        '
        'dgArtikel
        '
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgArtikel.DisplayLayout.Appearance = Appearance12
        Me.dgArtikel.DisplayLayout.InterBandSpacing = 10
        Appearance13.BackColor = System.Drawing.Color.Transparent
        Me.dgArtikel.DisplayLayout.Override.CardAreaAppearance = Appearance13
        Me.dgArtikel.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.ForeColor = System.Drawing.Color.Black
        Appearance14.TextHAlignAsString = "Left"
        Appearance14.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgArtikel.DisplayLayout.Override.HeaderAppearance = Appearance14
        Me.dgArtikel.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance15.BorderColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgArtikel.DisplayLayout.Override.RowAppearance = Appearance15
        Appearance16.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance16.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dgArtikel.DisplayLayout.Override.RowSelectorAppearance = Appearance16
        Appearance17.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance17.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer))
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance17.ForeColor = System.Drawing.Color.Black
        Me.dgArtikel.DisplayLayout.Override.SelectedRowAppearance = Appearance17
        Me.dgArtikel.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgArtikel.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgArtikel.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgArtikel.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgArtikel.DisplayLayout.UseFixedHeaders = True
        Me.dgArtikel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgArtikel.Location = New System.Drawing.Point(2, 189)
        Me.dgArtikel.Name = "dgArtikel"
        Me.dgArtikel.Size = New System.Drawing.Size(986, 509)
        Me.dgArtikel.TabIndex = 392
        '
        'frmInhalt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(990, 700)
        Me.Controls.Add(Me.dgArtikel)
        Me.Controls.Add(Me.webSuchergebnis)
        Me.Controls.Add(Me.panMainTopSearch)
        Me.Controls.Add(Me.tvInhalt)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Top)
        Me.DoubleBuffered = True
        Me.Name = "frmInhalt"
        Me.Text = "Inhaltsverzeichnis"
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMainTopSearch.ClientArea.ResumeLayout(False)
        Me.panMainTopSearch.ClientArea.PerformLayout()
        Me.panMainTopSearch.ResumeLayout(False)
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents panMainTopSearch As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents txtSearch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblAnzahl As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents webSuchergebnis As System.Windows.Forms.WebBrowser
    Private WithEvents dgArtikel As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tvInhalt As Infragistics.Win.UltraWinTree.UltraTree
End Class

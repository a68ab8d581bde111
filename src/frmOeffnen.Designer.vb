<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOeffnen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tvInhalt As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panBedienung As System.Windows.Forms.Panel
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraToolbarsDockArea2 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea3 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents butOeffnen As Infragistics.Win.Misc.UltraButton
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOeffnen))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvInhalt = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.panBedienung = New System.Windows.Forms.Panel()
        Me.butOeffnen = New Infragistics.Win.Misc.UltraButton()
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsDockArea1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsDockArea2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsDockArea3 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.panBedienung.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.tvInhalt)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(882, 397)
        '
        'tvInhalt
        '
        Me.tvInhalt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvInhalt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvInhalt.ImageList = Me.ImageListTreeView1
        Me.tvInhalt.Location = New System.Drawing.Point(0, 0)
        Me.tvInhalt.Name = "tvInhalt"
        Me.tvInhalt.ShowLines = False
        Me.tvInhalt.ShowRootLines = False
        Me.tvInhalt.Size = New System.Drawing.Size(882, 397)
        Me.tvInhalt.TabIndex = 1
        Me.tvInhalt.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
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
        Me.ImageListTreeView1.Images.SetKeyName(5, "")
        Me.ImageListTreeView1.Images.SetKeyName(6, "")
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(8, 32)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.ShowToolTips = False
        Me.UltraTabControl1.Size = New System.Drawing.Size(884, 420)
        Me.UltraTabControl1.TabIndex = 40
        Me.UltraTabControl1.TabPageMargins.Left = 0
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Tag = "Inhalt"
        UltraTab1.Text = "Inhaltsverzeichnis"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(882, 397)
        '
        'panBedienung
        '
        Me.panBedienung.BackColor = System.Drawing.SystemColors.MenuBar
        Me.panBedienung.Controls.Add(Me.butOeffnen)
        Me.panBedienung.Controls.Add(Me.butBeenden)
        Me.panBedienung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBedienung.Location = New System.Drawing.Point(8, 452)
        Me.panBedienung.Name = "panBedienung"
        Me.panBedienung.Size = New System.Drawing.Size(884, 40)
        Me.panBedienung.TabIndex = 44
        '
        'butOeffnen
        '
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butOeffnen.Appearance = Appearance1
        Me.butOeffnen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butOeffnen.Location = New System.Drawing.Point(775, 8)
        Me.butOeffnen.Name = "butOeffnen"
        Me.butOeffnen.ShowFocusRect = False
        Me.butOeffnen.Size = New System.Drawing.Size(104, 24)
        Me.butOeffnen.TabIndex = 73
        Me.butOeffnen.TabStop = False
        Me.butOeffnen.Text = "Öffnen"
        '
        'butBeenden
        '
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butBeenden.Appearance = Appearance2
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.Location = New System.Drawing.Point(8, 8)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(104, 24)
        Me.butBeenden.TabIndex = 72
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Abbrechen"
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
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(900, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraToolbarsDockArea1
        '
        Me.UltraToolbarsDockArea1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me.UltraToolbarsDockArea1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea1.InitialResizeAreaExtent = 8
        Me.UltraToolbarsDockArea1.Location = New System.Drawing.Point(0, 492)
        Me.UltraToolbarsDockArea1.Name = "UltraToolbarsDockArea1"
        Me.UltraToolbarsDockArea1.Size = New System.Drawing.Size(900, 8)
        Me.UltraToolbarsDockArea1.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraToolbarsDockArea2
        '
        Me.UltraToolbarsDockArea2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea2.InitialResizeAreaExtent = 8
        Me.UltraToolbarsDockArea2.Location = New System.Drawing.Point(0, 32)
        Me.UltraToolbarsDockArea2.Name = "UltraToolbarsDockArea2"
        Me.UltraToolbarsDockArea2.Size = New System.Drawing.Size(8, 460)
        Me.UltraToolbarsDockArea2.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'UltraToolbarsDockArea3
        '
        Me.UltraToolbarsDockArea3.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea3.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea3.InitialResizeAreaExtent = 8
        Me.UltraToolbarsDockArea3.Location = New System.Drawing.Point(892, 32)
        Me.UltraToolbarsDockArea3.Name = "UltraToolbarsDockArea3"
        Me.UltraToolbarsDockArea3.Size = New System.Drawing.Size(8, 460)
        Me.UltraToolbarsDockArea3.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmOeffnen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me.panBedienung)
        Me.Controls.Add(Me.UltraToolbarsDockArea2)
        Me.Controls.Add(Me.UltraToolbarsDockArea3)
        Me.Controls.Add(Me.UltraToolbarsDockArea1)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmOeffnen"
        Me.Text = "Dokument öffnen"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.panBedienung.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

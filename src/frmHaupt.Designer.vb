Partial Class frmHaupt
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Friend WithEvents txtSuchbegriffeSuchen As System.Windows.Forms.TextBox
    Friend WithEvents panSuchbegriffeSuchen As System.Windows.Forms.Panel
    Friend WithEvents butSuchbegriffeSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblVolltext As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butSuchbegriffeLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtVolltextSuchen As System.Windows.Forms.TextBox
    Friend WithEvents txtSuchbegriffe As System.Windows.Forms.TextBox
    Friend WithEvents txtBezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents txtAbkuerzung As System.Windows.Forms.TextBox
    Friend WithEvents txtMISALORNummer As System.Windows.Forms.TextBox
    Private WithEvents dgArtikel As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents optArchiv As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UltraTabbedMdiManager1 As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents splitLeft As Infragistics.Win.Misc.UltraSplitter
    Friend WithEvents tabMenu As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Private WithEvents UltraTabSharedControlsPage3 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Private WithEvents tabMenuSuche As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tvFavoriten As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panFavoritenBot As System.Windows.Forms.Panel
    Friend WithEvents butFavoritenOeffnen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butFavoritenSchlieszen As Infragistics.Win.Misc.UltraButton
    Private WithEvents tabMenuVerlauf As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tvVerlauf As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panVerlaufBot As System.Windows.Forms.Panel
    Friend WithEvents butVerlaufOeffnen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butVerlaufSchlieszen As Infragistics.Win.Misc.UltraButton
    Private WithEvents tabMenuFEE As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tvSuchbegriffe As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panInhaltBackFEE As System.Windows.Forms.Panel
    Friend WithEvents butOeffnenSuchbegriffe As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSchlieszenSuchbegriffe As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tabMenuSVT As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tvInhalt As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panInhaltBackSVT As System.Windows.Forms.Panel
    Friend WithEvents butOeffnenInhalt As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSchlieszenInhalt As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tabMenuSTA As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
#End Region
End Class

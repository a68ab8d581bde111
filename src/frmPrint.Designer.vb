<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Me.C1PrintPreview1 = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.C1PrintPreview1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1PrintPreview1.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1PrintPreview1.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1PrintPreview1
        '
        Me.C1PrintPreview1.AvailablePreviewActions = CType(C1.Win.C1Preview.C1PreviewActionFlags.FileSave Or C1.Win.C1Preview.C1PreviewActionFlags.PageSetup _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.Print _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.PageSingle _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.PageContinuous _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.PageFacing _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.PageFacingContinuous _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.GoFirst _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.GoPrev _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.GoNext _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.GoLast _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.GoPage _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.HistoryNext _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.HistoryPrev _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomIn _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomOut _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomFactor _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomInTool _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.ZoomOutTool _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.HandTool _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.SelectTextTool _
                        Or C1.Win.C1Preview.C1PreviewActionFlags.Find, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.C1PrintPreview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PrintPreview1.ImageSet = C1.Win.C1Preview.ImageSetEnum.Adobe
        Me.C1PrintPreview1.Location = New System.Drawing.Point(8, 32)
        Me.C1PrintPreview1.Name = "C1PrintPreview1"
        Me.C1PrintPreview1.NavigationPanelVisible = False
        Me.C1PrintPreview1.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, True, False), New C1.Win.C1Preview.ExporterOptions("DocxExportProvider", "C1.C1Preview.Export.DocxOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("XlsxExportProvider", "C1.C1Preview.Export.XlsxOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("EmfExportProvider", "C1.C1Preview.Export.EmfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("HtmlExportProvider", "C1.C1Preview.Export.HtmlOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("C1dxExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, True, False), New C1.Win.C1Preview.ExporterOptions("ReportHTMLExportProvider", "C1.C1Preview.Export.ReportHtmlOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("ReportRTFExportProvider", "C1.C1Preview.Export.ReportRtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("ReportTextExportProvider", "C1.C1Preview.Export.ReportTextOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("ReportMetafileExportProvider", "C1.C1Preview.Export.DefaultExportOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("ReportExcelExportProvider", "C1.C1Preview.Export.DefaultExportOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("ReportOpenXmlExportProvider", "C1.C1Preview.Export.DefaultExportOptionsForm", False, True, True)}
        Me.C1PrintPreview1.PreviewPane.IntegrateExternalTools = True
        Me.C1PrintPreview1.PreviewPane.TabIndex = 0
        Me.C1PrintPreview1.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth
        Me.C1PrintPreview1.Size = New System.Drawing.Size(966, 626)
        Me.C1PrintPreview1.TabIndex = 0
        Me.C1PrintPreview1.Text = "C1PrintPreview1"
        Me.C1PrintPreview1.ToolBars.File.Open.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Open.Name = "btnFileOpen"
        Me.C1PrintPreview1.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreview1.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.C1PrintPreview1.ToolBars.File.Open.ToolTipText = "Datei öffnen"
        Me.C1PrintPreview1.ToolBars.File.Open.Visible = False
        Me.C1PrintPreview1.ToolBars.File.PageSetup.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.C1PrintPreview1.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.C1PrintPreview1.ToolBars.File.PageSetup.ToolTipText = "Seiteneigenschaften"
        Me.C1PrintPreview1.ToolBars.File.Parameters.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Parameters.Name = "btnParameters"
        Me.C1PrintPreview1.ToolBars.File.Parameters.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.C1PrintPreview1.ToolBars.File.Parameters.ToolTipText = "Report Parameters"
        Me.C1PrintPreview1.ToolBars.File.Parameters.Visible = False
        Me.C1PrintPreview1.ToolBars.File.Print.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Print.Name = "btnPrint"
        Me.C1PrintPreview1.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.C1PrintPreview1.ToolBars.File.Print.ToolTipText = "Drucken"
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.ToolTipText = "Print Layout"
        Me.C1PrintPreview1.ToolBars.File.PrintLayout.Visible = False
        Me.C1PrintPreview1.ToolBars.File.Reflow.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Reflow.Name = "btnReflow"
        Me.C1PrintPreview1.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.C1PrintPreview1.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.C1PrintPreview1.ToolBars.File.Reflow.Visible = False
        Me.C1PrintPreview1.ToolBars.File.Save.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Save.Name = "btnFileSave"
        Me.C1PrintPreview1.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.C1PrintPreview1.ToolBars.File.Save.ToolTipText = "Datei speichern"
        Me.C1PrintPreview1.ToolBars.File.Stop.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.File.Stop.Name = "btnStop"
        Me.C1PrintPreview1.ToolBars.File.Stop.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.C1PrintPreview1.ToolBars.File.Stop.ToolTipText = "Stop"
        Me.C1PrintPreview1.ToolBars.File.Stop.Visible = False
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.C1PrintPreview1.ToolBars.Navigation.GoFirst.ToolTipText = "Erste Seite"
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.C1PrintPreview1.ToolBars.Navigation.GoLast.ToolTipText = "Letzte Seite"
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.C1PrintPreview1.ToolBars.Navigation.GoNext.ToolTipText = "Nächste Seite"
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.C1PrintPreview1.ToolBars.Navigation.GoPrev.ToolTipText = "Vorhergehende Seite"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryNext.ToolTipText = "Nächste Ansicht"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.C1PrintPreview1.ToolBars.Navigation.HistoryPrev.ToolTipText = "Vorherige Ansicht"
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.ToolTipText = "Navigation Pane"
        Me.C1PrintPreview1.ToolBars.Navigation.NavigationPane.Visible = False
        Me.C1PrintPreview1.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.C1PrintPreview1.ToolBars.Page.Continuous.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.C1PrintPreview1.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.C1PrintPreview1.ToolBars.Page.Continuous.ToolTipText = "Fortlaufende Ansicht"
        Me.C1PrintPreview1.ToolBars.Page.Facing.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.C1PrintPreview1.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.C1PrintPreview1.ToolBars.Page.Facing.ToolTipText = "Seitenansicht"
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.C1PrintPreview1.ToolBars.Page.FacingContinuous.ToolTipText = "Fortlaufende Seitenansicht"
        Me.C1PrintPreview1.ToolBars.Page.Single.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.C1PrintPreview1.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.C1PrintPreview1.ToolBars.Page.Single.ToolTipText = "Ganze Seite"
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.C1PrintPreview1.ToolBars.Search.CloseSearch.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(73, 22)
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.C1PrintPreview1.ToolBars.Search.MatchCase.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.C1PrintPreview1.ToolBars.Search.MatchWholeWord.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.C1PrintPreview1.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(33, 22)
        Me.C1PrintPreview1.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.C1PrintPreview1.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.C1PrintPreview1.ToolBars.Search.SearchLabel.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.C1PrintPreview1.ToolBars.Search.SearchNext.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.C1PrintPreview1.ToolBars.Search.SearchPrevious.Visible = False
        Me.C1PrintPreview1.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.C1PrintPreview1.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.C1PrintPreview1.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.C1PrintPreview1.ToolBars.Search.SearchText.Visible = False
        Me.C1PrintPreview1.ToolBars.Text.Find.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Text.Find.Name = "btnFind"
        Me.C1PrintPreview1.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.C1PrintPreview1.ToolBars.Text.Find.ToolTipText = "Suchen"
        Me.C1PrintPreview1.ToolBars.Text.Hand.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.C1PrintPreview1.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.C1PrintPreview1.ToolBars.Text.Hand.ToolTipText = "Handwerkzeug"
        Me.C1PrintPreview1.ToolBars.Text.SelectText.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.C1PrintPreview1.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.C1PrintPreview1.ToolBars.Text.SelectText.ToolTipText = "Textmarkierung"
        Me.C1PrintPreview1.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomIn.ToolTipText = "Vergrößern"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomOut.ToolTipText = "Verkleinern"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PrintPreview1.ToolBars.Zoom.ZoomInTool, Me.C1PrintPreview1.ToolBars.Zoom.ZoomOutTool})
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("C1PrintPreview1.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.C1PrintPreview1.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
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
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(982, 32)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 658)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(982, 8)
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
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 626)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(974, 32)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 626)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 666)
        Me.Controls.Add(Me.C1PrintPreview1)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmPrint"
        Me.Text = "Drucken"
        CType(Me.C1PrintPreview1.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1PrintPreview1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1PrintPreview1.ResumeLayout(False)
        Me.C1PrintPreview1.PerformLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1PrintPreview1 As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class

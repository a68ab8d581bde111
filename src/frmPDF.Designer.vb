Partial Class frmPDF
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDF))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton5 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchClear")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton6 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchSearch")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Dokument")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("CockpitPDF")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZuFavorit")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeVonFavorit")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBearbeitenDrucken")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeOriginalgroesze")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFenstergroesze")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFensterbreite")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVergroeszern2")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVerkleinern")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomBereichVergroeszern", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplaySinglePage", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayOneColumn", "")
        Dim StateButtonTool56 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayTwoColumns", "")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeRotateRight")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeRotateLeft")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeKommentare")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeTextSelector", "")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeProblemmeldung")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu Bar")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDatei")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeige")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeProblemmeldung")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigePDFSpeichern")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBearbeitenDrucken")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeOriginalgroesze")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFenstergroesze")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFensterbreite")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVergroeszern2")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVerkleinern")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomBereichVergroeszern", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomDynamisch", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplaySinglePage", "")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayOneColumn", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayTwoColumns", "")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeKommentare")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeTextSelector", "")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDatei")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigePDFSpeichern")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBearbeitenDrucken")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeige")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeOriginalgroesze")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFenstergroesze")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFensterbreite")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVergroeszern2")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVerkleinern")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomBereichVergroeszern", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplaySinglePage", "")
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayOneColumn", "")
        Dim StateButtonTool17 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayTwoColumns", "")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeOriginalgroesze")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFenstergroesze")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeFensterbreite")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeigeZoom")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVerkleinern")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuBearbeitenDrucken")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool41 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomBereichVergroeszern", "")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZoomVergroeszern2")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool43 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeZoomDynamisch", "")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool36 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplaySinglePage", "")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool37 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayOneColumn", "")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool38 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeDisplayTwoColumns", "")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool26 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuAnzeigeTextSelector", "")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeProblemmeldung")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigePDFSpeichern")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeKommentare")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeRotateRight")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeRotateLeft")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigePDFSeitenSpeichern")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeInReader")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeAusReader")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeZuFavorit")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuAnzeigeVonFavorit")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton7 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchClear")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim EditorButton8 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("SearchSearch")
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tabSuchen = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tvVolltext = New Infragistics.Win.UltraWinTree.UltraTree
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtSuchen = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.tabInhalt = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pdfBookmarksView = New O2S.Components.PDFView4NET.PDFBookmarksView
        Me.pdfDocument = New O2S.Components.PDFView4NET.PDFDocument(Me.components)
        Me.pdfPageView = New O2S.Components.PDFView4NET.PDFPageView
        Me.tabWoerterbuch = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tvWoerterbuch = New Infragistics.Win.UltraWinTree.UltraTree
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panDokument = New System.Windows.Forms.Panel
        Me.txtThema = New System.Windows.Forms.TextBox
        Me.lblThema = New System.Windows.Forms.Label
        Me.txtVerfasser = New System.Windows.Forms.TextBox
        Me.lblVerfasser = New System.Windows.Forms.Label
        Me.txtTitel = New System.Windows.Forms.TextBox
        Me.lblTitel = New System.Windows.Forms.Label
        Me.panSeitennavigation = New System.Windows.Forms.Panel
        Me.butNavLast = New Infragistics.Win.Misc.UltraButton
        Me.butNavNext = New Infragistics.Win.Misc.UltraButton
        Me.txtSeitenanzahl = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.butNavPrev = New Infragistics.Win.Misc.UltraButton
        Me.butNavFirst = New Infragistics.Win.Misc.UltraButton
        Me.panZoom = New System.Windows.Forms.Panel
        Me.butZoomPlus = New Infragistics.Win.Misc.UltraButton
        Me.txtZoomProzent = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.butZoomMinus = New Infragistics.Win.Misc.UltraButton
        Me.sepearator1 = New System.Windows.Forms.ToolBarButton
        Me._frmRTFDocument_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRTFDocument_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRTFDocument_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.panKommentar = New Infragistics.Win.Misc.UltraPanel
        Me.butKommentareDrucken = New Infragistics.Win.Misc.UltraButton
        Me.txtKommentar = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtKommentarDatum = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.butKommentarLoeschen = New Infragistics.Win.Misc.UltraButton
        Me.butKommentarBearbeiten = New Infragistics.Win.Misc.UltraButton
        Me.splitKommentar = New Infragistics.Win.Misc.UltraSplitter
        Me.splitLeft = New Infragistics.Win.Misc.UltraSplitter
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.panPDFViewBack = New System.Windows.Forms.Panel
        Me.panMainTopSearch = New Infragistics.Win.Misc.UltraPanel
        Me.txtSearch = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.lblDokuTitel = New Infragistics.Win.Misc.UltraLabel
        Me.tabPDFGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.panBottom = New Infragistics.Win.Misc.UltraPanel
        Me.tabSuchen.SuspendLayout()
        CType(Me.tvVolltext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuchen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInhalt.SuspendLayout()
        Me.tabWoerterbuch.SuspendLayout()
        CType(Me.tvWoerterbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.panDokument.SuspendLayout()
        Me.panSeitennavigation.SuspendLayout()
        CType(Me.txtSeitenanzahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panZoom.SuspendLayout()
        CType(Me.txtZoomProzent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKommentar.ClientArea.SuspendLayout()
        Me.panKommentar.SuspendLayout()
        CType(Me.txtKommentar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKommentarDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPDFViewBack.SuspendLayout()
        Me.panMainTopSearch.ClientArea.SuspendLayout()
        Me.panMainTopSearch.SuspendLayout()
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabPDFGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPDFGesamt.SuspendLayout()
        Me.panBottom.ClientArea.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSuchen
        '
        Me.tabSuchen.Controls.Add(Me.tvVolltext)
        Me.tabSuchen.Controls.Add(Me.txtSuchen)
        Me.tabSuchen.Location = New System.Drawing.Point(1, 29)
        Me.tabSuchen.Name = "tabSuchen"
        Me.tabSuchen.Size = New System.Drawing.Size(236, 470)
        '
        'tvVolltext
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvVolltext.Appearance = Appearance1
        Me.tvVolltext.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvVolltext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvVolltext.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvVolltext.ImageList = Me.ImageListTreeView1
        Me.tvVolltext.Location = New System.Drawing.Point(0, 26)
        Me.tvVolltext.Name = "tvVolltext"
        Me.tvVolltext.Size = New System.Drawing.Size(236, 444)
        Me.tvVolltext.TabIndex = 6
        Me.tvVolltext.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvVolltext.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'ImageListTreeView1
        '
        Me.ImageListTreeView1.ImageStream = CType(resources.GetObject("ImageListTreeView1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView1.Images.SetKeyName(0, "")
        Me.ImageListTreeView1.Images.SetKeyName(1, "picDocument16.png")
        Me.ImageListTreeView1.Images.SetKeyName(2, "picCharacterBoldSmall16.png")
        '
        'txtSuchen
        '
        Appearance2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtSuchen.Appearance = Appearance2
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.BackColor2 = System.Drawing.Color.Transparent
        Appearance3.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance3.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance3.BorderColor = System.Drawing.Color.Transparent
        Appearance3.BorderColor2 = System.Drawing.Color.Transparent
        Appearance3.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance3.Image = My.Resources.Resources.picDeleteGray16
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton5.Appearance = Appearance3
        EditorButton5.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton5.Key = "SearchClear"
        EditorButton5.Tag = "SearchClear"
        EditorButton5.Width = 22
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.BackColor2 = System.Drawing.Color.Transparent
        Appearance4.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance4.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance4.BorderColor = System.Drawing.Color.Transparent
        Appearance4.BorderColor2 = System.Drawing.Color.Transparent
        Appearance4.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance4.Image = My.Resources.Resources.picSearch2Gray16
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton6.Appearance = Appearance4
        EditorButton6.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton6.Key = "SearchSearch"
        EditorButton6.Tag = "SearchSearch"
        EditorButton6.Width = 22
        Me.txtSuchen.ButtonsRight.Add(EditorButton5)
        Me.txtSuchen.ButtonsRight.Add(EditorButton6)
        Me.txtSuchen.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSuchen.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuchen.Location = New System.Drawing.Point(0, 0)
        Me.txtSuchen.MaxLength = 35
        Me.txtSuchen.Name = "txtSuchen"
        Me.txtSuchen.NullText = "Suchbegriff eintragen"
        Appearance5.FontData.ItalicAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.Silver
        Me.txtSuchen.NullTextAppearance = Appearance5
        Me.txtSuchen.Size = New System.Drawing.Size(236, 26)
        Me.txtSuchen.TabIndex = 366
        '
        'tabInhalt
        '
        Me.tabInhalt.Controls.Add(Me.pdfBookmarksView)
        Me.tabInhalt.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabInhalt.Name = "tabInhalt"
        Me.tabInhalt.Size = New System.Drawing.Size(236, 471)
        '
        'pdfBookmarksView
        '
        Me.pdfBookmarksView.BackColor = System.Drawing.SystemColors.Window
        Me.pdfBookmarksView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pdfBookmarksView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pdfBookmarksView.Document = Me.pdfDocument
        Me.pdfBookmarksView.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pdfBookmarksView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.pdfBookmarksView.LineColor = System.Drawing.Color.White
        Me.pdfBookmarksView.Location = New System.Drawing.Point(0, 0)
        Me.pdfBookmarksView.Name = "pdfBookmarksView"
        Me.pdfBookmarksView.PageView = Me.pdfPageView
        Me.pdfBookmarksView.Size = New System.Drawing.Size(236, 471)
        Me.pdfBookmarksView.TabIndex = 1
        '
        'pdfDocument
        '
        Me.pdfDocument.Metadata = Nothing
        Me.pdfDocument.PageLayout = O2S.Components.PDFView4NET.PDFPageLayout.SinglePage
        Me.pdfDocument.PageMode = O2S.Components.PDFView4NET.PDFPageMode.UseNone
        '
        'pdfPageView
        '
        Me.pdfPageView.AutoScroll = True
        Me.pdfPageView.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pdfPageView.DefaultEllipseAnnotationBorderWidth = 1.0R
        Me.pdfPageView.DefaultInkAnnotationWidth = 1.0R
        Me.pdfPageView.DefaultRectangleAnnotationBorderWidth = 1.0R
        Me.pdfPageView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pdfPageView.Document = Me.pdfDocument
        Me.pdfPageView.DownscaleLargeImages = False
        Me.pdfPageView.EnableRepeatedKeys = False
        Me.pdfPageView.HorizontalPageSpacing = 5
        Me.pdfPageView.Location = New System.Drawing.Point(0, 0)
        Me.pdfPageView.Name = "pdfPageView"
        Me.pdfPageView.PageNumber = 0
        Me.pdfPageView.RenderingProgressColor = System.Drawing.Color.Empty
        Me.pdfPageView.RenderingProgressDisplay = O2S.Components.PDFView4NET.PDFRenderingProgressDisplayMode.None
        Me.pdfPageView.RequiredFormFieldHighlightColor = System.Drawing.Color.Empty
        Me.pdfPageView.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.pdfPageView.Size = New System.Drawing.Size(781, 392)
        Me.pdfPageView.SubstituteFonts = Nothing
        Me.pdfPageView.TabIndex = 34
        Me.pdfPageView.TextSelectionColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pdfPageView.VerticalPageSpacing = 5
        Me.pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.PanAndScan
        '
        'tabWoerterbuch
        '
        Me.tabWoerterbuch.Controls.Add(Me.tvWoerterbuch)
        Me.tabWoerterbuch.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabWoerterbuch.Name = "tabWoerterbuch"
        Me.tabWoerterbuch.Size = New System.Drawing.Size(236, 471)
        '
        'tvWoerterbuch
        '
        Appearance6.BackColor = System.Drawing.Color.White
        Appearance6.BackColor2 = System.Drawing.Color.White
        Appearance6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvWoerterbuch.Appearance = Appearance6
        Me.tvWoerterbuch.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvWoerterbuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvWoerterbuch.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvWoerterbuch.ImageList = Me.ImageListTreeView1
        Me.tvWoerterbuch.Location = New System.Drawing.Point(0, 0)
        Me.tvWoerterbuch.Name = "tvWoerterbuch"
        Me.tvWoerterbuch.Size = New System.Drawing.Size(236, 471)
        Me.tvWoerterbuch.TabIndex = 3
        Me.tvWoerterbuch.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvWoerterbuch.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.panDokument)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(236, 471)
        '
        'panDokument
        '
        Me.panDokument.BackColor = System.Drawing.Color.White
        Me.panDokument.Controls.Add(Me.txtThema)
        Me.panDokument.Controls.Add(Me.lblThema)
        Me.panDokument.Controls.Add(Me.txtVerfasser)
        Me.panDokument.Controls.Add(Me.lblVerfasser)
        Me.panDokument.Controls.Add(Me.txtTitel)
        Me.panDokument.Controls.Add(Me.lblTitel)
        Me.panDokument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDokument.Location = New System.Drawing.Point(0, 0)
        Me.panDokument.Name = "panDokument"
        Me.panDokument.Size = New System.Drawing.Size(236, 471)
        Me.panDokument.TabIndex = 1
        '
        'txtThema
        '
        Me.txtThema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThema.BackColor = System.Drawing.Color.White
        Me.txtThema.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtThema.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThema.Location = New System.Drawing.Point(8, 256)
        Me.txtThema.Multiline = True
        Me.txtThema.Name = "txtThema"
        Me.txtThema.ReadOnly = True
        Me.txtThema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtThema.Size = New System.Drawing.Size(210, 120)
        Me.txtThema.TabIndex = 5
        '
        'lblThema
        '
        Me.lblThema.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThema.Location = New System.Drawing.Point(8, 232)
        Me.lblThema.Name = "lblThema"
        Me.lblThema.Size = New System.Drawing.Size(136, 16)
        Me.lblThema.TabIndex = 4
        Me.lblThema.Text = "Thema:"
        '
        'txtVerfasser
        '
        Me.txtVerfasser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVerfasser.BackColor = System.Drawing.Color.White
        Me.txtVerfasser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVerfasser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerfasser.Location = New System.Drawing.Point(8, 136)
        Me.txtVerfasser.Multiline = True
        Me.txtVerfasser.Name = "txtVerfasser"
        Me.txtVerfasser.ReadOnly = True
        Me.txtVerfasser.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVerfasser.Size = New System.Drawing.Size(210, 80)
        Me.txtVerfasser.TabIndex = 3
        '
        'lblVerfasser
        '
        Me.lblVerfasser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerfasser.Location = New System.Drawing.Point(8, 112)
        Me.lblVerfasser.Name = "lblVerfasser"
        Me.lblVerfasser.Size = New System.Drawing.Size(136, 16)
        Me.lblVerfasser.TabIndex = 2
        Me.lblVerfasser.Text = "Verfasser:"
        '
        'txtTitel
        '
        Me.txtTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel.BackColor = System.Drawing.Color.White
        Me.txtTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTitel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel.Location = New System.Drawing.Point(8, 32)
        Me.txtTitel.Multiline = True
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.ReadOnly = True
        Me.txtTitel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTitel.Size = New System.Drawing.Size(210, 64)
        Me.txtTitel.TabIndex = 1
        '
        'lblTitel
        '
        Me.lblTitel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.Location = New System.Drawing.Point(8, 8)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(136, 16)
        Me.lblTitel.TabIndex = 0
        Me.lblTitel.Text = "Titel:"
        '
        'panSeitennavigation
        '
        Me.panSeitennavigation.AutoSize = True
        Me.panSeitennavigation.BackColor = System.Drawing.Color.Transparent
        Me.panSeitennavigation.Controls.Add(Me.butNavLast)
        Me.panSeitennavigation.Controls.Add(Me.butNavNext)
        Me.panSeitennavigation.Controls.Add(Me.txtSeitenanzahl)
        Me.panSeitennavigation.Controls.Add(Me.butNavPrev)
        Me.panSeitennavigation.Controls.Add(Me.butNavFirst)
        Me.panSeitennavigation.Location = New System.Drawing.Point(391, 6)
        Me.panSeitennavigation.Name = "panSeitennavigation"
        Me.panSeitennavigation.Size = New System.Drawing.Size(230, 22)
        Me.panSeitennavigation.TabIndex = 21
        '
        'butNavLast
        '
        Appearance7.Image = My.Resources.Resources.picActionGotoLast16
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavLast.Appearance = Appearance7
        Me.butNavLast.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavLast.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavLast.Location = New System.Drawing.Point(196, 0)
        Me.butNavLast.Name = "butNavLast"
        Me.butNavLast.ShowFocusRect = False
        Me.butNavLast.Size = New System.Drawing.Size(32, 22)
        Me.butNavLast.TabIndex = 8
        Me.butNavLast.TabStop = False
        '
        'butNavNext
        '
        Appearance8.Image = My.Resources.Resources.picActionGotoNext16
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavNext.Appearance = Appearance8
        Me.butNavNext.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavNext.Location = New System.Drawing.Point(164, 0)
        Me.butNavNext.Name = "butNavNext"
        Me.butNavNext.ShowFocusRect = False
        Me.butNavNext.Size = New System.Drawing.Size(32, 22)
        Me.butNavNext.TabIndex = 7
        Me.butNavNext.TabStop = False
        '
        'txtSeitenanzahl
        '
        Me.txtSeitenanzahl.AcceptsReturn = True
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextVAlignAsString = "Middle"
        Me.txtSeitenanzahl.Appearance = Appearance9
        Me.txtSeitenanzahl.AutoSize = False
        Me.txtSeitenanzahl.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSeitenanzahl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeitenanzahl.Location = New System.Drawing.Point(64, 0)
        Me.txtSeitenanzahl.Name = "txtSeitenanzahl"
        Me.txtSeitenanzahl.Size = New System.Drawing.Size(100, 22)
        Me.txtSeitenanzahl.TabIndex = 6
        '
        'butNavPrev
        '
        Appearance10.Image = My.Resources.Resources.picActionGotoPrevious16
        Appearance10.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance10.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavPrev.Appearance = Appearance10
        Me.butNavPrev.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butNavPrev.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavPrev.Location = New System.Drawing.Point(32, 0)
        Me.butNavPrev.Name = "butNavPrev"
        Me.butNavPrev.ShowFocusRect = False
        Me.butNavPrev.Size = New System.Drawing.Size(32, 22)
        Me.butNavPrev.TabIndex = 5
        Me.butNavPrev.TabStop = False
        '
        'butNavFirst
        '
        Appearance11.Image = My.Resources.Resources.picActionGotoFirstGray16
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butNavFirst.Appearance = Appearance11
        Me.butNavFirst.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butNavFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.butNavFirst.Location = New System.Drawing.Point(0, 0)
        Me.butNavFirst.Name = "butNavFirst"
        Me.butNavFirst.ShowFocusRect = False
        Me.butNavFirst.Size = New System.Drawing.Size(32, 22)
        Me.butNavFirst.TabIndex = 4
        Me.butNavFirst.TabStop = False
        '
        'panZoom
        '
        Me.panZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panZoom.AutoSize = True
        Me.panZoom.BackColor = System.Drawing.Color.Transparent
        Me.panZoom.Controls.Add(Me.butZoomPlus)
        Me.panZoom.Controls.Add(Me.txtZoomProzent)
        Me.panZoom.Controls.Add(Me.butZoomMinus)
        Me.panZoom.Location = New System.Drawing.Point(874, 6)
        Me.panZoom.Name = "panZoom"
        Me.panZoom.Size = New System.Drawing.Size(138, 22)
        Me.panZoom.TabIndex = 26
        '
        'butZoomPlus
        '
        Appearance12.Image = My.Resources.Resources.picZoomIn16
        Appearance12.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance12.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butZoomPlus.Appearance = Appearance12
        Me.butZoomPlus.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.butZoomPlus.Dock = System.Windows.Forms.DockStyle.Left
        Me.butZoomPlus.Location = New System.Drawing.Point(104, 0)
        Me.butZoomPlus.Name = "butZoomPlus"
        Me.butZoomPlus.ShowFocusRect = False
        Me.butZoomPlus.Size = New System.Drawing.Size(32, 22)
        Me.butZoomPlus.TabIndex = 11
        Me.butZoomPlus.TabStop = False
        '
        'txtZoomProzent
        '
        Me.txtZoomProzent.AcceptsReturn = True
        Appearance13.TextHAlignAsString = "Center"
        Appearance13.TextVAlignAsString = "Middle"
        Me.txtZoomProzent.Appearance = Appearance13
        Me.txtZoomProzent.AutoSize = False
        Me.txtZoomProzent.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtZoomProzent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZoomProzent.Location = New System.Drawing.Point(32, 0)
        Me.txtZoomProzent.Name = "txtZoomProzent"
        Me.txtZoomProzent.Size = New System.Drawing.Size(72, 22)
        Me.txtZoomProzent.TabIndex = 10
        '
        'butZoomMinus
        '
        Appearance14.Image = My.Resources.Resources.picZoomOut16
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butZoomMinus.Appearance = Appearance14
        Me.butZoomMinus.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butZoomMinus.Dock = System.Windows.Forms.DockStyle.Left
        Me.butZoomMinus.Location = New System.Drawing.Point(0, 0)
        Me.butZoomMinus.Name = "butZoomMinus"
        Me.butZoomMinus.ShowFocusRect = False
        Me.butZoomMinus.Size = New System.Drawing.Size(32, 22)
        Me.butZoomMinus.TabIndex = 9
        Me.butZoomMinus.TabStop = False
        '
        'sepearator1
        '
        Me.sepearator1.Name = "sepearator1"
        Me.sepearator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Top
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Name = "_frmRTFDocument_Toolbars_Dock_Area_Top"
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1029, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet4)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        RibbonTab1.Caption = "Dokument"
        RibbonGroup1.Caption = "Dokument"
        RibbonGroup1.MergeOrder = 10
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        ButtonTool69.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool69.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool62.InstanceProps.IsFirstInGroup = True
        ButtonTool62.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool62.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool54.InstanceProps.IsFirstInGroup = True
        ButtonTool54.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool54.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool61.InstanceProps.IsFirstInGroup = True
        ButtonTool61.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool61.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool49.InstanceProps.IsFirstInGroup = True
        ButtonTool49.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        ButtonTool33.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool34.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool23.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool52.InstanceProps.IsFirstInGroup = True
        ButtonTool52.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool57.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        StateButtonTool9.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        StateButtonTool2.Checked = True
        StateButtonTool2.InstanceProps.IsFirstInGroup = True
        StateButtonTool2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        StateButtonTool3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        StateButtonTool56.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool4.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool42.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool42.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        ButtonTool58.InstanceProps.IsFirstInGroup = True
        ButtonTool58.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        StateButtonTool7.InstanceProps.IsFirstInGroup = True
        StateButtonTool7.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool110.InstanceProps.IsFirstInGroup = True
        ButtonTool110.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool69, ButtonTool62, ButtonTool54, ButtonTool61, ButtonTool49, ButtonTool33, ButtonTool34, ButtonTool23, ButtonTool52, ButtonTool57, StateButtonTool9, StateButtonTool2, StateButtonTool3, StateButtonTool56, ButtonTool4, ButtonTool42, ButtonTool58, StateButtonTool7, ButtonTool110})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1})
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.SettingsKey = "frmPDF.RTFUltraToolbarsManager"
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2013
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool15, PopupMenuTool16})
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        ButtonTool73.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool45.InstanceProps.IsFirstInGroup = True
        ButtonTool51.InstanceProps.IsFirstInGroup = True
        ButtonTool74.InstanceProps.IsFirstInGroup = True
        StateButtonTool4.Checked = True
        StateButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool72.InstanceProps.IsFirstInGroup = True
        StateButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool73, ButtonTool19, ButtonTool45, ButtonTool51, ButtonTool76, ButtonTool75, ButtonTool74, ButtonTool71, StateButtonTool1, StateButtonTool6, StateButtonTool4, StateButtonTool5, StateButtonTool8, ButtonTool72, StateButtonTool11})
        UltraToolbar2.Text = "Standard"
        UltraToolbar2.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        PopupMenuTool19.SharedPropsInternal.Caption = "&Datei"
        PopupMenuTool19.SharedPropsInternal.MergeOrder = 10
        PopupMenuTool19.SharedPropsInternal.MergeType = Infragistics.Win.UltraWinToolbars.MenuMergeType.MergeItems
        ButtonTool38.InstanceProps.IsFirstInGroup = True
        ButtonTool56.InstanceProps.IsFirstInGroup = True
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool56})
        PopupMenuTool20.SharedPropsInternal.Caption = "&Anzeige"
        PopupMenuTool20.SharedPropsInternal.MergeOrder = 30
        ButtonTool92.InstanceProps.IsFirstInGroup = True
        ButtonTool96.InstanceProps.IsFirstInGroup = True
        StateButtonTool12.Checked = True
        StateButtonTool12.InstanceProps.IsFirstInGroup = True
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool92, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, StateButtonTool13, StateButtonTool12, StateButtonTool16, StateButtonTool17})
        Appearance15.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool93.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool93.SharedPropsInternal.Caption = "Originalgröße"
        ButtonTool93.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        Appearance16.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool103.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool103.SharedPropsInternal.Caption = "Fenstergröße"
        ButtonTool103.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.Ctrl0
        Appearance17.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool104.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool104.SharedPropsInternal.Caption = "Fensterbreite"
        ButtonTool104.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        PopupMenuTool4.SharedPropsInternal.Caption = "Zoom"
        PopupMenuTool4.SharedPropsInternal.MergeOrder = 31
        Appearance18.Image = My.Resources.Resources.picZoomOut32
        ButtonTool107.SharedPropsInternal.AppearancesLarge.Appearance = Appearance18
        Appearance19.Image = My.Resources.Resources.picZoomOut16
        ButtonTool107.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool107.SharedPropsInternal.Caption = "Verkleinern"
        Appearance20.Image = My.Resources.Resources.picPrint32
        ButtonTool87.SharedPropsInternal.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = My.Resources.Resources.picPrint16
        ButtonTool87.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool87.SharedPropsInternal.Caption = "Drucken"
        ButtonTool87.SharedPropsInternal.MergeOrder = 10
        ButtonTool87.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Appearance22.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        StateButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        StateButtonTool41.SharedPropsInternal.Caption = "Bereich vergrößern"
        Appearance23.Image = My.Resources.Resources.picZoomIn32
        ButtonTool113.SharedPropsInternal.AppearancesLarge.Appearance = Appearance23
        Appearance24.Image = My.Resources.Resources.picZoomIn16
        ButtonTool113.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool113.SharedPropsInternal.Caption = "Vergrößern"
        ButtonTool113.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        Appearance25.Image = CType(resources.GetObject("Appearance47.Image"), Object)
        StateButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        StateButtonTool43.SharedPropsInternal.Caption = "Dynamischer Zoom"
        StateButtonTool43.SharedPropsInternal.Enabled = False
        StateButtonTool43.SharedPropsInternal.Visible = False
        StateButtonTool36.Checked = True
        Appearance26.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        StateButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        StateButtonTool36.SharedPropsInternal.Caption = "Einzelne Seite"
        Appearance27.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        StateButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        StateButtonTool37.SharedPropsInternal.Caption = "Fortlaufende Seiten"
        Appearance28.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        StateButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        StateButtonTool38.SharedPropsInternal.Caption = "Fortlaufende Seiten in zwei Spalten"
        Appearance29.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        StateButtonTool26.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        StateButtonTool26.SharedPropsInternal.Caption = "Text auswählen"
        Appearance30.Image = My.Resources.Resources.butAlarm
        ButtonTool68.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool68.SharedPropsInternal.Caption = "Problemmeldung senden"
        Appearance31.Image = My.Resources.Resources.picSave32
        ButtonTool98.SharedPropsInternal.AppearancesLarge.Appearance = Appearance31
        Appearance32.Image = My.Resources.Resources.picSave16
        ButtonTool98.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool98.SharedPropsInternal.Caption = "Dokument speichern"
        Appearance33.Image = My.Resources.Resources.picComment32
        ButtonTool67.SharedPropsInternal.AppearancesLarge.Appearance = Appearance33
        Appearance34.Image = My.Resources.Resources.picComment16
        ButtonTool67.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool67.SharedPropsInternal.Caption = "Kommentare ein-/ausblenden"
        Appearance35.Image = My.Resources.Resources.picRotateRight32
        ButtonTool111.SharedPropsInternal.AppearancesLarge.Appearance = Appearance35
        Appearance36.Image = My.Resources.Resources.picRotateRight16
        ButtonTool111.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool111.SharedPropsInternal.Caption = "Seite 90° Im Uhrzeigersinn"
        Appearance37.Image = My.Resources.Resources.picRotateLeft32
        ButtonTool112.SharedPropsInternal.AppearancesLarge.Appearance = Appearance37
        Appearance38.Image = My.Resources.Resources.picRotateLeft16
        ButtonTool112.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool112.SharedPropsInternal.Caption = "Seite 90° Gegen den Uhrzeigersinn"
        Appearance39.Image = My.Resources.Resources.picDocumentSave32
        ButtonTool115.SharedPropsInternal.AppearancesLarge.Appearance = Appearance39
        Appearance40.Image = My.Resources.Resources.picDocumentSave16
        ButtonTool115.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool115.SharedPropsInternal.Caption = "Seite speichern"
        Appearance41.Image = My.Resources.Resources.picFormImport32
        ButtonTool117.SharedPropsInternal.AppearancesLarge.Appearance = Appearance41
        Appearance42.Image = My.Resources.Resources.picFormImport16
        ButtonTool117.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool117.SharedPropsInternal.Caption = "Fenster in Reader"
        Appearance43.Image = My.Resources.Resources.picFormExport32
        ButtonTool105.SharedPropsInternal.AppearancesLarge.Appearance = Appearance43
        Appearance44.Image = My.Resources.Resources.picFormExport16
        ButtonTool105.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        ButtonTool105.SharedPropsInternal.Caption = "Fenster aus Reader"
        Appearance45.Image = My.Resources.Resources.picFavoriteAdd32
        ButtonTool81.SharedPropsInternal.AppearancesLarge.Appearance = Appearance45
        Appearance46.Image = My.Resources.Resources.picFavoriteAdd16
        ButtonTool81.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        ButtonTool81.SharedPropsInternal.Caption = "Zu Favoriten hinzufügen"
        Appearance47.Image = My.Resources.Resources.picFavoriteDelete32
        ButtonTool102.SharedPropsInternal.AppearancesLarge.Appearance = Appearance47
        Appearance48.Image = My.Resources.Resources.picFavoriteDelete16
        ButtonTool102.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        ButtonTool102.SharedPropsInternal.Caption = "Aus Favoriten entfernen"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool19, PopupMenuTool20, ButtonTool93, ButtonTool103, ButtonTool104, PopupMenuTool4, ButtonTool107, ButtonTool87, StateButtonTool41, ButtonTool113, StateButtonTool43, StateButtonTool36, StateButtonTool37, StateButtonTool38, StateButtonTool26, ButtonTool68, ButtonTool98, ButtonTool67, ButtonTool111, ButtonTool112, ButtonTool115, ButtonTool117, ButtonTool105, ButtonTool81, ButtonTool102})
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Bottom
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 721)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Name = "_frmRTFDocument_Toolbars_Dock_Area_Bottom"
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1029, 1)
        Me._frmRTFDocument_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Left
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Name = "_frmRTFDocument_Toolbars_Dock_Area_Left"
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 572)
        Me._frmRTFDocument_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmRTFDocument_Toolbars_Dock_Area_Right
        '
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1028, 149)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Name = "_frmRTFDocument_Toolbars_Dock_Area_Right"
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 572)
        Me._frmRTFDocument_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'panKommentar
        '
        Appearance49.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance49.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance49.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance49.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panKommentar.Appearance = Appearance49
        '
        'panKommentar.ClientArea
        '
        Me.panKommentar.ClientArea.Controls.Add(Me.butKommentareDrucken)
        Me.panKommentar.ClientArea.Controls.Add(Me.txtKommentar)
        Me.panKommentar.ClientArea.Controls.Add(Me.txtKommentarDatum)
        Me.panKommentar.ClientArea.Controls.Add(Me.butKommentarLoeschen)
        Me.panKommentar.ClientArea.Controls.Add(Me.butKommentarBearbeiten)
        Me.panKommentar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panKommentar.Location = New System.Drawing.Point(247, 589)
        Me.panKommentar.Name = "panKommentar"
        Me.panKommentar.Size = New System.Drawing.Size(781, 100)
        Me.panKommentar.TabIndex = 39
        '
        'butKommentareDrucken
        '
        Appearance50.Image = My.Resources.Resources.picPrint24
        Appearance50.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance50.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butKommentareDrucken.Appearance = Appearance50
        Me.butKommentareDrucken.BackColorInternal = System.Drawing.Color.Transparent
        Me.butKommentareDrucken.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butKommentareDrucken.ImageSize = New System.Drawing.Size(24, 24)
        Me.butKommentareDrucken.Location = New System.Drawing.Point(5, 65)
        Me.butKommentareDrucken.Name = "butKommentareDrucken"
        Me.butKommentareDrucken.ShowFocusRect = False
        Me.butKommentareDrucken.Size = New System.Drawing.Size(32, 32)
        Me.butKommentareDrucken.TabIndex = 20
        Me.butKommentareDrucken.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butKommentareDrucken, "Kommentare drucken")
        '
        'txtKommentar
        '
        Me.txtKommentar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance51.BackColor = System.Drawing.Color.White
        Appearance51.BackColorDisabled = System.Drawing.Color.White
        Appearance51.BackColorDisabled2 = System.Drawing.Color.White
        Appearance51.ForeColor = System.Drawing.Color.Black
        Appearance51.ForeColorDisabled = System.Drawing.Color.Black
        Me.txtKommentar.Appearance = Appearance51
        Me.txtKommentar.BackColor = System.Drawing.Color.White
        Me.txtKommentar.Enabled = False
        Me.txtKommentar.Location = New System.Drawing.Point(42, 31)
        Me.txtKommentar.MaxLength = 0
        Me.txtKommentar.Multiline = True
        Me.txtKommentar.Name = "txtKommentar"
        Me.txtKommentar.ReadOnly = True
        Me.txtKommentar.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.txtKommentar.Size = New System.Drawing.Size(736, 66)
        Me.txtKommentar.TabIndex = 19
        Me.txtKommentar.TabStop = False
        '
        'txtKommentarDatum
        '
        Me.txtKommentarDatum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance52.BackColor = System.Drawing.Color.White
        Appearance52.BackColorDisabled = System.Drawing.Color.White
        Appearance52.BackColorDisabled2 = System.Drawing.Color.White
        Appearance52.ForeColor = System.Drawing.Color.Black
        Appearance52.ForeColorDisabled = System.Drawing.Color.Black
        Me.txtKommentarDatum.Appearance = Appearance52
        Me.txtKommentarDatum.BackColor = System.Drawing.Color.White
        Me.txtKommentarDatum.Enabled = False
        Me.txtKommentarDatum.Location = New System.Drawing.Point(42, 5)
        Me.txtKommentarDatum.MaxLength = 0
        Me.txtKommentarDatum.Name = "txtKommentarDatum"
        Me.txtKommentarDatum.ReadOnly = True
        Me.txtKommentarDatum.Size = New System.Drawing.Size(736, 24)
        Me.txtKommentarDatum.TabIndex = 18
        Me.txtKommentarDatum.TabStop = False
        '
        'butKommentarLoeschen
        '
        Appearance53.Image = My.Resources.Resources.picTrashBin24
        Appearance53.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance53.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butKommentarLoeschen.Appearance = Appearance53
        Me.butKommentarLoeschen.BackColorInternal = System.Drawing.Color.Transparent
        Me.butKommentarLoeschen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butKommentarLoeschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.butKommentarLoeschen.Location = New System.Drawing.Point(5, 35)
        Me.butKommentarLoeschen.Name = "butKommentarLoeschen"
        Me.butKommentarLoeschen.ShowFocusRect = False
        Me.butKommentarLoeschen.Size = New System.Drawing.Size(32, 32)
        Me.butKommentarLoeschen.TabIndex = 17
        Me.butKommentarLoeschen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butKommentarLoeschen, "Kommentar löschen")
        '
        'butKommentarBearbeiten
        '
        Appearance54.Image = My.Resources.Resources.picComment24
        Appearance54.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance54.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butKommentarBearbeiten.Appearance = Appearance54
        Me.butKommentarBearbeiten.BackColorInternal = System.Drawing.Color.Transparent
        Me.butKommentarBearbeiten.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butKommentarBearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.butKommentarBearbeiten.Location = New System.Drawing.Point(5, 5)
        Me.butKommentarBearbeiten.Name = "butKommentarBearbeiten"
        Me.butKommentarBearbeiten.ShowFocusRect = False
        Me.butKommentarBearbeiten.Size = New System.Drawing.Size(32, 32)
        Me.butKommentarBearbeiten.TabIndex = 16
        Me.butKommentarBearbeiten.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butKommentarBearbeiten, "Kommentar bearbeiten")
        '
        'splitKommentar
        '
        Appearance55.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance55.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance55.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance55.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance55.BorderColor = System.Drawing.Color.Transparent
        Appearance55.BorderColor2 = System.Drawing.Color.Transparent
        Me.splitKommentar.Appearance = Appearance55
        Me.splitKommentar.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.splitKommentar.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.splitKommentar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splitKommentar.Location = New System.Drawing.Point(247, 581)
        Me.splitKommentar.Name = "splitKommentar"
        Me.splitKommentar.RestoreExtent = 100
        Me.splitKommentar.Size = New System.Drawing.Size(781, 8)
        Me.splitKommentar.TabIndex = 40
        Me.splitKommentar.UseAppStyling = False
        Me.splitKommentar.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.splitKommentar.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'splitLeft
        '
        Appearance56.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance56.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance56.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance56.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance56.BorderColor = System.Drawing.Color.Transparent
        Appearance56.BorderColor2 = System.Drawing.Color.Transparent
        Me.splitLeft.Appearance = Appearance56
        Me.splitLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.splitLeft.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.splitLeft.Location = New System.Drawing.Point(239, 189)
        Me.splitLeft.Name = "splitLeft"
        Me.splitLeft.RestoreExtent = 184
        Me.splitLeft.Size = New System.Drawing.Size(8, 500)
        Me.splitLeft.TabIndex = 41
        Me.splitLeft.UseAppStyling = False
        Me.splitLeft.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.splitLeft.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'panPDFViewBack
        '
        Me.panPDFViewBack.Controls.Add(Me.pdfPageView)
        Me.panPDFViewBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPDFViewBack.Location = New System.Drawing.Point(247, 189)
        Me.panPDFViewBack.Name = "panPDFViewBack"
        Me.panPDFViewBack.Size = New System.Drawing.Size(781, 392)
        Me.panPDFViewBack.TabIndex = 46
        '
        'panMainTopSearch
        '
        Appearance57.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance57.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance57.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance57.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panMainTopSearch.Appearance = Appearance57
        '
        'panMainTopSearch.ClientArea
        '
        Me.panMainTopSearch.ClientArea.Controls.Add(Me.txtSearch)
        Me.panMainTopSearch.ClientArea.Controls.Add(Me.lblDokuTitel)
        Me.panMainTopSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.panMainTopSearch.Location = New System.Drawing.Point(1, 149)
        Me.panMainTopSearch.Name = "panMainTopSearch"
        Me.panMainTopSearch.Size = New System.Drawing.Size(1027, 40)
        Me.panMainTopSearch.TabIndex = 35
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtSearch.Appearance = Appearance58
        Appearance59.BackColor = System.Drawing.Color.Transparent
        Appearance59.BackColor2 = System.Drawing.Color.Transparent
        Appearance59.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance59.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance59.BorderColor = System.Drawing.Color.Transparent
        Appearance59.BorderColor2 = System.Drawing.Color.Transparent
        Appearance59.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance59.Image = My.Resources.Resources.picDeleteGray16
        Appearance59.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance59.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton7.Appearance = Appearance59
        EditorButton7.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton7.Key = "SearchClear"
        EditorButton7.Tag = "SearchClear"
        EditorButton7.Width = 22
        Appearance60.BackColor = System.Drawing.Color.Transparent
        Appearance60.BackColor2 = System.Drawing.Color.Transparent
        Appearance60.BackColorDisabled = System.Drawing.Color.Transparent
        Appearance60.BackColorDisabled2 = System.Drawing.Color.Transparent
        Appearance60.BorderColor = System.Drawing.Color.Transparent
        Appearance60.BorderColor2 = System.Drawing.Color.Transparent
        Appearance60.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance60.Image = My.Resources.Resources.picSearch2Gray16
        Appearance60.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance60.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton8.Appearance = Appearance60
        EditorButton8.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton8.Key = "SearchSearch"
        EditorButton8.Tag = "SearchSearch"
        EditorButton8.Width = 22
        Me.txtSearch.ButtonsRight.Add(EditorButton7)
        Me.txtSearch.ButtonsRight.Add(EditorButton8)
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(785, 8)
        Me.txtSearch.MaxLength = 35
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NullText = "Suchbegriff eintragen"
        Appearance61.FontData.ItalicAsString = "True"
        Appearance61.ForeColor = System.Drawing.Color.Silver
        Me.txtSearch.NullTextAppearance = Appearance61
        Me.txtSearch.Size = New System.Drawing.Size(231, 26)
        Me.txtSearch.TabIndex = 365
        '
        'lblDokuTitel
        '
        Me.lblDokuTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance62.BackColor = System.Drawing.Color.Transparent
        Appearance62.BackColor2 = System.Drawing.Color.Transparent
        Appearance62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblDokuTitel.Appearance = Appearance62
        Me.lblDokuTitel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDokuTitel.Location = New System.Drawing.Point(10, 10)
        Me.lblDokuTitel.Name = "lblDokuTitel"
        Me.lblDokuTitel.Size = New System.Drawing.Size(768, 25)
        Me.lblDokuTitel.TabIndex = 366
        Me.lblDokuTitel.UseAppStyling = False
        '
        'tabPDFGesamt
        '
        Appearance63.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance63.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance63.BorderColor = System.Drawing.Color.Transparent
        Appearance63.FontData.Name = "Segoe UI"
        Appearance63.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tabPDFGesamt.Appearance = Appearance63
        Appearance64.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabPDFGesamt.ClientAreaAppearance = Appearance64
        Me.tabPDFGesamt.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabPDFGesamt.Controls.Add(Me.tabSuchen)
        Me.tabPDFGesamt.Controls.Add(Me.tabInhalt)
        Me.tabPDFGesamt.Controls.Add(Me.tabWoerterbuch)
        Me.tabPDFGesamt.Controls.Add(Me.UltraTabPageControl1)
        Me.tabPDFGesamt.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabPDFGesamt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPDFGesamt.Location = New System.Drawing.Point(1, 189)
        Me.tabPDFGesamt.Name = "tabPDFGesamt"
        Me.tabPDFGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabPDFGesamt.Size = New System.Drawing.Size(238, 500)
        Me.tabPDFGesamt.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabPDFGesamt.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabPDFGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabPDFGesamt.TabIndex = 51
        Me.tabPDFGesamt.TabPadding = New System.Drawing.Size(5, 5)
        UltraTab8.Key = "Suchen"
        Appearance65.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance65.ForeColor = System.Drawing.Color.White
        UltraTab8.SelectedAppearance = Appearance65
        UltraTab8.TabPage = Me.tabSuchen
        UltraTab8.Text = "Suchen"
        UltraTab5.Key = "Inhalt"
        Appearance66.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance66.ForeColor = System.Drawing.Color.White
        UltraTab5.SelectedAppearance = Appearance66
        UltraTab5.TabPage = Me.tabInhalt
        UltraTab5.Text = "Inhalt"
        UltraTab7.Key = "Wörterbuch"
        Appearance67.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance67.ForeColor = System.Drawing.Color.White
        UltraTab7.SelectedAppearance = Appearance67
        UltraTab7.TabPage = Me.tabWoerterbuch
        UltraTab7.Text = "Wörterbuch Begriffe"
        Appearance68.BackColor = System.Drawing.Color.White
        UltraTab1.ClientAreaAppearance = Appearance68
        UltraTab1.Key = "Dokumentdaten"
        Appearance69.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance69.ForeColor = System.Drawing.Color.White
        UltraTab1.SelectedAppearance = Appearance69
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Dokumentdaten"
        Me.tabPDFGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab8, UltraTab5, UltraTab7, UltraTab1})
        Me.tabPDFGesamt.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.tabPDFGesamt.UseAppStyling = False
        Me.tabPDFGesamt.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(236, 470)
        '
        'panBottom
        '
        Appearance70.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance70.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance70.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance70.BackColorDisabled2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panBottom.Appearance = Appearance70
        '
        'panBottom.ClientArea
        '
        Me.panBottom.ClientArea.Controls.Add(Me.panZoom)
        Me.panBottom.ClientArea.Controls.Add(Me.panSeitennavigation)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(1, 689)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(1027, 32)
        Me.panBottom.TabIndex = 367
        '
        'frmPDF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(1029, 722)
        Me.Controls.Add(Me.panPDFViewBack)
        Me.Controls.Add(Me.splitKommentar)
        Me.Controls.Add(Me.panKommentar)
        Me.Controls.Add(Me.splitLeft)
        Me.Controls.Add(Me.tabPDFGesamt)
        Me.Controls.Add(Me.panMainTopSearch)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmRTFDocument_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.KeyPreview = True
        Me.Name = "frmPDF"
        Me.Text = "Anzeige"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabSuchen.ResumeLayout(False)
        Me.tabSuchen.PerformLayout()
        CType(Me.tvVolltext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuchen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInhalt.ResumeLayout(False)
        Me.tabWoerterbuch.ResumeLayout(False)
        CType(Me.tvWoerterbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.panDokument.ResumeLayout(False)
        Me.panDokument.PerformLayout()
        Me.panSeitennavigation.ResumeLayout(False)
        CType(Me.txtSeitenanzahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panZoom.ResumeLayout(False)
        CType(Me.txtZoomProzent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKommentar.ClientArea.ResumeLayout(False)
        Me.panKommentar.ClientArea.PerformLayout()
        Me.panKommentar.ResumeLayout(False)
        CType(Me.txtKommentar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKommentarDatum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPDFViewBack.ResumeLayout(False)
        Me.panMainTopSearch.ClientArea.ResumeLayout(False)
        Me.panMainTopSearch.ClientArea.PerformLayout()
        Me.panMainTopSearch.ResumeLayout(False)
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabPDFGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPDFGesamt.ResumeLayout(False)
        Me.panBottom.ClientArea.ResumeLayout(False)
        Me.panBottom.ClientArea.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook1 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook2 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook3 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook4 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ScrollBarLook5 As Infragistics.Win.UltraWinScrollBar.ScrollBarLook = New Infragistics.Win.UltraWinScrollBar.ScrollBarLook()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DateButton1 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim DateButton2 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Start")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("StarNews")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORNews")
        Dim RibbonTab2 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Dokument")
        Dim RibbonGroup2 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("DokumentKonfiguration")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenPDFOptionen")
        Dim RibbonTab3 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Lizenz")
        Dim RibbonGroup3 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzLizenz")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenDatenpfade")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenHinzu")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenLoeschen")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenReaktivieren")
        Dim RibbonGroup4 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzKonfiguration")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim RibbonGroup5 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("LizenzTools")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpOnlineVerbindungtesten")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpDBPfadBerechtigungenTesten")
        Dim RibbonTab4 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Update")
        Dim RibbonGroup6 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("UpdateDaten")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateCD")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateServer")
        Dim RibbonGroup7 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("UpdateSoftware")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpUpdateSuchen")
        Dim RibbonTab5 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Verlag")
        Dim RibbonGroup8 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("VerlagVerlag")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORHomepage")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORNewsletter")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORKontakt")
        Dim RibbonTab6 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Info")
        Dim RibbonGroup9 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("InfoInfo")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORHomepage")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORKontakt")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MenuBar")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDatei")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuRVS")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeige")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDaten")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMISALOR")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiOeffnen")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeige")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDatei")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiOeffnen")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiSchlieszen")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiBeenden")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiOeffnen")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiBeenden")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDateiSchlieszen")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAnzeige")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFensterAlle")
        Dim MdiWindowListTool1 As Infragistics.Win.UltraWinToolbars.MdiWindowListTool = New Infragistics.Win.UltraWinToolbars.MdiWindowListTool("MDIWindowListTool1")
        Dim MdiWindowListTool2 As Infragistics.Win.UltraWinToolbars.MdiWindowListTool = New Infragistics.Win.UltraWinToolbars.MdiWindowListTool("MDIWindowListTool1")
        Dim ListTool1 As Infragistics.Win.UltraWinToolbars.ListTool = New Infragistics.Win.UltraWinToolbars.ListTool("MRUList")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuAequivalenzlisten")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuMISALOR")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORHomepage")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORNewsletter")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORShop")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORVeranstaltungen")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butSYMEREXWoerterbuch")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butSYMEREXLeistungsbeschreibungen")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALOROrganisation")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORKontakt")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuHelp")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAngebotAbokunden")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAGB")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpUpdateSuchen")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpOnlineVerbindungtesten")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpDBPfadBerechtigungenTesten")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpInfo")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORHomepage")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORShop")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORVeranstaltungen")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuInhaltsverzeichnis")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInhaltsverzeichnisAnzeigen")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFensterueberlappend")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFensteruntereinander")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFensternebeneinander")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORKontakt")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALOROrganisation")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORSuchen")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuInhaltsverzeichnisDrucken", "")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAGB")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeAngebotAbokunden")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHilfeHilfe")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuFensterAlle")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuDaten")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateCD")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateServer")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenReaktivieren")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenHinzu")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenLoeschen")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenDatenpfade")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenPDFOptionen")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenUpdateOnline")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateCD")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenupdateServer")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzhinzu")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenDatenpfade")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenProxy")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORNewsletter")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenPDFOptionen")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpUpdateSuchen")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butSYMEREXWoerterbuch")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("butSYMEREXLeistungsbeschreibungen")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenHinzu")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenLoeschen")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDatenLizenzenReaktivieren")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpOnlineVerbindungtesten")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpDBPfadBerechtigungenTesten")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuRVS")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuInhaltsverzeichnisAnzeigen")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("mnuInhaltsverzeichnisDrucken", "")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuMISALORNews")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpKommentareSichern")
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuHelpKommentareLaden")
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tabMenuSTA = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkSearchSnippet = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSearchHaeufigkeit = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSearchNurImTitel = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblVolltextEinstellungen = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMISALORNummer = New System.Windows.Forms.TextBox()
        Me.optArchiv = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblVolltext = New System.Windows.Forms.Label()
        Me.butLeeren = New Infragistics.Win.Misc.UltraButton()
        Me.txtAbkuerzung = New System.Windows.Forms.TextBox()
        Me.txtVolltextSuchen = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSuchbegriffe = New System.Windows.Forms.TextBox()
        Me.butSuchen = New Infragistics.Win.Misc.UltraButton()
        Me.txtBezeichnung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabMenuSuche = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvFavoriten = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.ImageListTreeView1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panFavoritenBot = New System.Windows.Forms.Panel()
        Me.butFavoritenOeffnen = New Infragistics.Win.Misc.UltraButton()
        Me.butFavoritenSchlieszen = New Infragistics.Win.Misc.UltraButton()
        Me.tabMenuVerlauf = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvVerlauf = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.panVerlaufBot = New System.Windows.Forms.Panel()
        Me.butVerlaufOeffnen = New Infragistics.Win.Misc.UltraButton()
        Me.butVerlaufSchlieszen = New Infragistics.Win.Misc.UltraButton()
        Me.tabMenuSVT = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvInhalt = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.panInhaltBackSVT = New System.Windows.Forms.Panel()
        Me.butOeffnenInhalt = New Infragistics.Win.Misc.UltraButton()
        Me.butSchlieszenInhalt = New Infragistics.Win.Misc.UltraButton()
        Me.tabMenuFEE = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvSuchbegriffe = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.panSuchbegriffeTop = New System.Windows.Forms.Panel()
        Me.panSuchbegriffeTopLeft = New System.Windows.Forms.Panel()
        Me.txtSuchbegriffeSuchen = New System.Windows.Forms.TextBox()
        Me.panSuchbegriffeSuchen = New System.Windows.Forms.Panel()
        Me.butSuchbegriffeLeeren = New Infragistics.Win.Misc.UltraButton()
        Me.butSuchbegriffeSuchen = New Infragistics.Win.Misc.UltraButton()
        Me.panInhaltBackFEE = New System.Windows.Forms.Panel()
        Me.butOeffnenSuchbegriffe = New Infragistics.Win.Misc.UltraButton()
        Me.butSchlieszenSuchbegriffe = New Infragistics.Win.Misc.UltraButton()
        Me.tabMenuZVS = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tvArchiv = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.panInhaltBackZVS = New System.Windows.Forms.Panel()
        Me.butOeffnenArchiv = New Infragistics.Win.Misc.UltraButton()
        Me.butSchlieszenArchiv = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.butUpdate = New Infragistics.Win.Misc.UltraButton()
        Me.lblUpdatedatum = New System.Windows.Forms.Label()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cmbIDProduktgruppe = New System.Windows.Forms.ComboBox()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dtpStichtag = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panListeLeft = New System.Windows.Forms.Panel()
        Me.butListe = New Infragistics.Win.Misc.UltraButton()
        Me.lblDokumenteAnzahl = New System.Windows.Forms.Label()
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.panBackLeft = New System.Windows.Forms.Panel()
        Me.tabMenu = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage3 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tabUpdateStichtag = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panListBack = New System.Windows.Forms.Panel()
        Me.dgArtikel = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.panListeTop = New System.Windows.Forms.Panel()
        Me.tabDokumente = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraTabbedMdiManager1 = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.splitLeft = New Infragistics.Win.Misc.UltraSplitter()
        Me.splitDokuTop = New Infragistics.Win.Misc.UltraSplitter()
        Me.tabMenuSTA.SuspendLayout()
        CType(Me.chkSearchSnippet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSearchHaeufigkeit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSearchNurImTitel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optArchiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMenuSuche.SuspendLayout()
        CType(Me.tvFavoriten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panFavoritenBot.SuspendLayout()
        Me.tabMenuVerlauf.SuspendLayout()
        CType(Me.tvVerlauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panVerlaufBot.SuspendLayout()
        Me.tabMenuSVT.SuspendLayout()
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInhaltBackSVT.SuspendLayout()
        Me.tabMenuFEE.SuspendLayout()
        CType(Me.tvSuchbegriffe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSuchbegriffeTop.SuspendLayout()
        Me.panSuchbegriffeTopLeft.SuspendLayout()
        Me.panSuchbegriffeSuchen.SuspendLayout()
        Me.panInhaltBackFEE.SuspendLayout()
        Me.tabMenuZVS.SuspendLayout()
        CType(Me.tvArchiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInhaltBackZVS.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.dtpStichtag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.panListeLeft.SuspendLayout()
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBackLeft.SuspendLayout()
        CType(Me.tabMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMenu.SuspendLayout()
        CType(Me.tabUpdateStichtag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUpdateStichtag.SuspendLayout()
        Me.panListBack.SuspendLayout()
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panListeTop.SuspendLayout()
        CType(Me.tabDokumente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDokumente.SuspendLayout()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMenuSTA
        '
        Me.tabMenuSTA.Controls.Add(Me.chkSearchSnippet)
        Me.tabMenuSTA.Controls.Add(Me.chkSearchHaeufigkeit)
        Me.tabMenuSTA.Controls.Add(Me.chkSearchNurImTitel)
        Me.tabMenuSTA.Controls.Add(Me.lblVolltextEinstellungen)
        Me.tabMenuSTA.Controls.Add(Me.Label5)
        Me.tabMenuSTA.Controls.Add(Me.txtMISALORNummer)
        Me.tabMenuSTA.Controls.Add(Me.optArchiv)
        Me.tabMenuSTA.Controls.Add(Me.Label1)
        Me.tabMenuSTA.Controls.Add(Me.lblVolltext)
        Me.tabMenuSTA.Controls.Add(Me.butLeeren)
        Me.tabMenuSTA.Controls.Add(Me.txtAbkuerzung)
        Me.tabMenuSTA.Controls.Add(Me.txtVolltextSuchen)
        Me.tabMenuSTA.Controls.Add(Me.Label4)
        Me.tabMenuSTA.Controls.Add(Me.Label2)
        Me.tabMenuSTA.Controls.Add(Me.txtSuchbegriffe)
        Me.tabMenuSTA.Controls.Add(Me.butSuchen)
        Me.tabMenuSTA.Controls.Add(Me.txtBezeichnung)
        Me.tabMenuSTA.Controls.Add(Me.Label3)
        Me.tabMenuSTA.Location = New System.Drawing.Point(91, 1)
        Me.tabMenuSTA.Name = "tabMenuSTA"
        Me.tabMenuSTA.Size = New System.Drawing.Size(273, 895)
        '
        'chkSearchSnippet
        '
        Me.chkSearchSnippet.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchSnippet.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkSearchSnippet.Location = New System.Drawing.Point(25, 407)
        Me.chkSearchSnippet.Name = "chkSearchSnippet"
        Me.chkSearchSnippet.Size = New System.Drawing.Size(234, 20)
        Me.chkSearchSnippet.TabIndex = 9
        Me.chkSearchSnippet.Text = "Snippet anzeigen"
        '
        'chkSearchHaeufigkeit
        '
        Me.chkSearchHaeufigkeit.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchHaeufigkeit.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkSearchHaeufigkeit.Location = New System.Drawing.Point(25, 381)
        Me.chkSearchHaeufigkeit.Name = "chkSearchHaeufigkeit"
        Me.chkSearchHaeufigkeit.Size = New System.Drawing.Size(234, 20)
        Me.chkSearchHaeufigkeit.TabIndex = 8
        Me.chkSearchHaeufigkeit.Text = "Häufigkeit ermitteln"
        '
        'chkSearchNurImTitel
        '
        Me.chkSearchNurImTitel.BackColor = System.Drawing.Color.Transparent
        Me.chkSearchNurImTitel.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkSearchNurImTitel.Location = New System.Drawing.Point(25, 355)
        Me.chkSearchNurImTitel.Name = "chkSearchNurImTitel"
        Me.chkSearchNurImTitel.Size = New System.Drawing.Size(234, 20)
        Me.chkSearchNurImTitel.TabIndex = 7
        Me.chkSearchNurImTitel.Text = "Nur im Titel"
        '
        'lblVolltextEinstellungen
        '
        Me.lblVolltextEinstellungen.BackColor = System.Drawing.Color.Transparent
        Me.lblVolltextEinstellungen.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolltextEinstellungen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblVolltextEinstellungen.Location = New System.Drawing.Point(14, 327)
        Me.lblVolltextEinstellungen.Name = "lblVolltextEinstellungen"
        Me.lblVolltextEinstellungen.Size = New System.Drawing.Size(160, 16)
        Me.lblVolltextEinstellungen.TabIndex = 361
        Me.lblVolltextEinstellungen.Text = "Parameter Volltextsuche"
        Me.lblVolltextEinstellungen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(14, 221)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.TabIndex = 360
        Me.Label5.Text = "Dokumentstatus"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMISALORNummer
        '
        Me.txtMISALORNummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMISALORNummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMISALORNummer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMISALORNummer.Location = New System.Drawing.Point(17, 151)
        Me.txtMISALORNummer.Name = "txtMISALORNummer"
        Me.txtMISALORNummer.Size = New System.Drawing.Size(242, 20)
        Me.txtMISALORNummer.TabIndex = 4
        '
        'optArchiv
        '
        Appearance1.FontData.Name = "Segoe UI"
        Me.optArchiv.Appearance = Appearance1
        Me.optArchiv.BackColor = System.Drawing.Color.Transparent
        Me.optArchiv.BackColorInternal = System.Drawing.Color.Transparent
        Me.optArchiv.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "gueltig"
        ValueListItem1.DisplayText = "nur gültige"
        ValueListItem2.DataValue = "ungueltig"
        ValueListItem2.DisplayText = "nur ungültige"
        ValueListItem3.DataValue = "alle"
        ValueListItem3.DisplayText = "alle"
        Me.optArchiv.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optArchiv.ItemSpacingVertical = 6
        Me.optArchiv.Location = New System.Drawing.Point(25, 244)
        Me.optArchiv.Name = "optArchiv"
        Me.optArchiv.Size = New System.Drawing.Size(200, 64)
        Me.optArchiv.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 352
        Me.Label1.Text = "MISALOR Nummer"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVolltext
        '
        Me.lblVolltext.BackColor = System.Drawing.Color.Transparent
        Me.lblVolltext.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolltext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblVolltext.Location = New System.Drawing.Point(14, 172)
        Me.lblVolltext.Name = "lblVolltext"
        Me.lblVolltext.Size = New System.Drawing.Size(160, 16)
        Me.lblVolltext.TabIndex = 350
        Me.lblVolltext.Text = "Volltext"
        Me.lblVolltext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butLeeren
        '
        Me.butLeeren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butLeeren.Location = New System.Drawing.Point(203, 450)
        Me.butLeeren.Name = "butLeeren"
        Me.butLeeren.ShowFocusRect = False
        Me.butLeeren.Size = New System.Drawing.Size(56, 20)
        Me.butLeeren.TabIndex = 21
        Me.butLeeren.Text = "Leeren"
        '
        'txtAbkuerzung
        '
        Me.txtAbkuerzung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbkuerzung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAbkuerzung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbkuerzung.Location = New System.Drawing.Point(17, 71)
        Me.txtAbkuerzung.Name = "txtAbkuerzung"
        Me.txtAbkuerzung.Size = New System.Drawing.Size(242, 20)
        Me.txtAbkuerzung.TabIndex = 2
        '
        'txtVolltextSuchen
        '
        Me.txtVolltextSuchen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVolltextSuchen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolltextSuchen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolltextSuchen.Location = New System.Drawing.Point(17, 191)
        Me.txtVolltextSuchen.Name = "txtVolltextSuchen"
        Me.txtVolltextSuchen.Size = New System.Drawing.Size(242, 20)
        Me.txtVolltextSuchen.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(14, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.TabIndex = 358
        Me.Label4.Text = "Suchbegriff"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(14, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 354
        Me.Label2.Text = "Abkürzung"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSuchbegriffe
        '
        Me.txtSuchbegriffe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSuchbegriffe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSuchbegriffe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuchbegriffe.Location = New System.Drawing.Point(17, 31)
        Me.txtSuchbegriffe.Name = "txtSuchbegriffe"
        Me.txtSuchbegriffe.Size = New System.Drawing.Size(242, 20)
        Me.txtSuchbegriffe.TabIndex = 1
        '
        'butSuchen
        '
        Me.butSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSuchen.Location = New System.Drawing.Point(17, 450)
        Me.butSuchen.Name = "butSuchen"
        Me.butSuchen.ShowFocusRect = False
        Me.butSuchen.Size = New System.Drawing.Size(56, 20)
        Me.butSuchen.TabIndex = 20
        Me.butSuchen.Text = "Suchen"
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBezeichnung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBezeichnung.Location = New System.Drawing.Point(17, 111)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.Size = New System.Drawing.Size(242, 20)
        Me.txtBezeichnung.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(14, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 16)
        Me.Label3.TabIndex = 356
        Me.Label3.Text = "Titel"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabMenuSuche
        '
        Me.tabMenuSuche.Controls.Add(Me.tvFavoriten)
        Me.tabMenuSuche.Controls.Add(Me.panFavoritenBot)
        Me.tabMenuSuche.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabMenuSuche.Name = "tabMenuSuche"
        Me.tabMenuSuche.Size = New System.Drawing.Size(273, 895)
        '
        'tvFavoriten
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColor2 = System.Drawing.Color.White
        Appearance2.BorderColor = System.Drawing.Color.Transparent
        Appearance2.BorderColor2 = System.Drawing.Color.Transparent
        Appearance2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvFavoriten.Appearance = Appearance2
        Me.tvFavoriten.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvFavoriten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFavoriten.ImageList = Me.ImageListTreeView1
        Me.tvFavoriten.Location = New System.Drawing.Point(0, 0)
        Me.tvFavoriten.Margin = New System.Windows.Forms.Padding(10)
        Me.tvFavoriten.Name = "tvFavoriten"
        ScrollBarLook1.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvFavoriten.ScrollBarLook = ScrollBarLook1
        Me.tvFavoriten.ShowRootLines = False
        Me.tvFavoriten.Size = New System.Drawing.Size(273, 861)
        Me.tvFavoriten.TabIndex = 6
        Me.tvFavoriten.UseAppStyling = False
        Me.tvFavoriten.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvFavoriten.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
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
        Me.ImageListTreeView1.Images.SetKeyName(5, "picInternet16.png")
        Me.ImageListTreeView1.Images.SetKeyName(6, "picCalendarGray16.png")
        '
        'panFavoritenBot
        '
        Me.panFavoritenBot.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panFavoritenBot.Controls.Add(Me.butFavoritenOeffnen)
        Me.panFavoritenBot.Controls.Add(Me.butFavoritenSchlieszen)
        Me.panFavoritenBot.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panFavoritenBot.Location = New System.Drawing.Point(0, 861)
        Me.panFavoritenBot.Name = "panFavoritenBot"
        Me.panFavoritenBot.Size = New System.Drawing.Size(273, 34)
        Me.panFavoritenBot.TabIndex = 5
        '
        'butFavoritenOeffnen
        '
        Me.butFavoritenOeffnen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butFavoritenOeffnen.Location = New System.Drawing.Point(3, 6)
        Me.butFavoritenOeffnen.Name = "butFavoritenOeffnen"
        Me.butFavoritenOeffnen.ShowFocusRect = False
        Me.butFavoritenOeffnen.Size = New System.Drawing.Size(72, 24)
        Me.butFavoritenOeffnen.TabIndex = 74
        Me.butFavoritenOeffnen.TabStop = False
        Me.butFavoritenOeffnen.Text = "Erweitern"
        '
        'butFavoritenSchlieszen
        '
        Me.butFavoritenSchlieszen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butFavoritenSchlieszen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butFavoritenSchlieszen.Location = New System.Drawing.Point(196, 6)
        Me.butFavoritenSchlieszen.Name = "butFavoritenSchlieszen"
        Me.butFavoritenSchlieszen.ShowFocusRect = False
        Me.butFavoritenSchlieszen.Size = New System.Drawing.Size(72, 24)
        Me.butFavoritenSchlieszen.TabIndex = 75
        Me.butFavoritenSchlieszen.TabStop = False
        Me.butFavoritenSchlieszen.Text = "Reduzieren"
        '
        'tabMenuVerlauf
        '
        Me.tabMenuVerlauf.Controls.Add(Me.tvVerlauf)
        Me.tabMenuVerlauf.Controls.Add(Me.panVerlaufBot)
        Me.tabMenuVerlauf.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabMenuVerlauf.Name = "tabMenuVerlauf"
        Me.tabMenuVerlauf.Size = New System.Drawing.Size(273, 895)
        '
        'tvVerlauf
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.White
        Appearance3.BorderColor = System.Drawing.Color.Transparent
        Appearance3.BorderColor2 = System.Drawing.Color.Transparent
        Appearance3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvVerlauf.Appearance = Appearance3
        Me.tvVerlauf.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvVerlauf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvVerlauf.ImageList = Me.ImageListTreeView1
        Me.tvVerlauf.Location = New System.Drawing.Point(0, 0)
        Me.tvVerlauf.Margin = New System.Windows.Forms.Padding(10)
        Me.tvVerlauf.Name = "tvVerlauf"
        ScrollBarLook2.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvVerlauf.ScrollBarLook = ScrollBarLook2
        Me.tvVerlauf.ShowRootLines = False
        Me.tvVerlauf.Size = New System.Drawing.Size(273, 861)
        Me.tvVerlauf.TabIndex = 5
        Me.tvVerlauf.UseAppStyling = False
        Me.tvVerlauf.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvVerlauf.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'panVerlaufBot
        '
        Me.panVerlaufBot.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panVerlaufBot.Controls.Add(Me.butVerlaufOeffnen)
        Me.panVerlaufBot.Controls.Add(Me.butVerlaufSchlieszen)
        Me.panVerlaufBot.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panVerlaufBot.Location = New System.Drawing.Point(0, 861)
        Me.panVerlaufBot.Name = "panVerlaufBot"
        Me.panVerlaufBot.Size = New System.Drawing.Size(273, 34)
        Me.panVerlaufBot.TabIndex = 4
        '
        'butVerlaufOeffnen
        '
        Me.butVerlaufOeffnen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butVerlaufOeffnen.Location = New System.Drawing.Point(3, 6)
        Me.butVerlaufOeffnen.Name = "butVerlaufOeffnen"
        Me.butVerlaufOeffnen.ShowFocusRect = False
        Me.butVerlaufOeffnen.Size = New System.Drawing.Size(72, 24)
        Me.butVerlaufOeffnen.TabIndex = 74
        Me.butVerlaufOeffnen.TabStop = False
        Me.butVerlaufOeffnen.Text = "Erweitern"
        '
        'butVerlaufSchlieszen
        '
        Me.butVerlaufSchlieszen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butVerlaufSchlieszen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butVerlaufSchlieszen.Location = New System.Drawing.Point(196, 6)
        Me.butVerlaufSchlieszen.Name = "butVerlaufSchlieszen"
        Me.butVerlaufSchlieszen.ShowFocusRect = False
        Me.butVerlaufSchlieszen.Size = New System.Drawing.Size(72, 24)
        Me.butVerlaufSchlieszen.TabIndex = 75
        Me.butVerlaufSchlieszen.TabStop = False
        Me.butVerlaufSchlieszen.Text = "Reduzieren"
        '
        'tabMenuSVT
        '
        Me.tabMenuSVT.Controls.Add(Me.tvInhalt)
        Me.tabMenuSVT.Controls.Add(Me.panInhaltBackSVT)
        Me.tabMenuSVT.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabMenuSVT.Name = "tabMenuSVT"
        Me.tabMenuSVT.Size = New System.Drawing.Size(273, 895)
        '
        'tvInhalt
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Appearance4.BackColor2 = System.Drawing.Color.White
        Appearance4.BorderColor = System.Drawing.Color.Transparent
        Appearance4.BorderColor2 = System.Drawing.Color.Transparent
        Appearance4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvInhalt.Appearance = Appearance4
        Me.tvInhalt.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvInhalt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvInhalt.HideExpansionIndicators = Infragistics.Win.UltraWinTree.HideExpansionIndicators.Never
        Me.tvInhalt.ImageList = Me.ImageListTreeView1
        Me.tvInhalt.Location = New System.Drawing.Point(0, 0)
        Me.tvInhalt.Margin = New System.Windows.Forms.Padding(10)
        Me.tvInhalt.Name = "tvInhalt"
        Me.tvInhalt.NodeConnectorStyle = Infragistics.Win.UltraWinTree.NodeConnectorStyle.None
        ScrollBarLook3.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvInhalt.ScrollBarLook = ScrollBarLook3
        Me.tvInhalt.ShowRootLines = False
        Me.tvInhalt.Size = New System.Drawing.Size(273, 861)
        Me.tvInhalt.TabIndex = 7
        Me.tvInhalt.UseAppStyling = False
        Me.tvInhalt.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvInhalt.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'panInhaltBackSVT
        '
        Me.panInhaltBackSVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panInhaltBackSVT.Controls.Add(Me.butOeffnenInhalt)
        Me.panInhaltBackSVT.Controls.Add(Me.butSchlieszenInhalt)
        Me.panInhaltBackSVT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panInhaltBackSVT.Location = New System.Drawing.Point(0, 861)
        Me.panInhaltBackSVT.Name = "panInhaltBackSVT"
        Me.panInhaltBackSVT.Size = New System.Drawing.Size(273, 34)
        Me.panInhaltBackSVT.TabIndex = 6
        '
        'butOeffnenInhalt
        '
        Me.butOeffnenInhalt.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butOeffnenInhalt.Location = New System.Drawing.Point(3, 6)
        Me.butOeffnenInhalt.Name = "butOeffnenInhalt"
        Me.butOeffnenInhalt.ShowFocusRect = False
        Me.butOeffnenInhalt.Size = New System.Drawing.Size(72, 24)
        Me.butOeffnenInhalt.TabIndex = 74
        Me.butOeffnenInhalt.TabStop = False
        Me.butOeffnenInhalt.Text = "Erweitern"
        '
        'butSchlieszenInhalt
        '
        Me.butSchlieszenInhalt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSchlieszenInhalt.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchlieszenInhalt.Location = New System.Drawing.Point(196, 6)
        Me.butSchlieszenInhalt.Name = "butSchlieszenInhalt"
        Me.butSchlieszenInhalt.ShowFocusRect = False
        Me.butSchlieszenInhalt.Size = New System.Drawing.Size(72, 24)
        Me.butSchlieszenInhalt.TabIndex = 75
        Me.butSchlieszenInhalt.TabStop = False
        Me.butSchlieszenInhalt.Text = "Reduzieren"
        '
        'tabMenuFEE
        '
        Me.tabMenuFEE.Controls.Add(Me.tvSuchbegriffe)
        Me.tabMenuFEE.Controls.Add(Me.panSuchbegriffeTop)
        Me.tabMenuFEE.Controls.Add(Me.panInhaltBackFEE)
        Me.tabMenuFEE.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabMenuFEE.Name = "tabMenuFEE"
        Me.tabMenuFEE.Size = New System.Drawing.Size(273, 895)
        '
        'tvSuchbegriffe
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.BackColor2 = System.Drawing.Color.White
        Appearance5.BorderColor = System.Drawing.Color.Transparent
        Appearance5.BorderColor2 = System.Drawing.Color.Transparent
        Appearance5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvSuchbegriffe.Appearance = Appearance5
        Me.tvSuchbegriffe.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvSuchbegriffe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSuchbegriffe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvSuchbegriffe.HideExpansionIndicators = Infragistics.Win.UltraWinTree.HideExpansionIndicators.Never
        Me.tvSuchbegriffe.ImageList = Me.ImageListTreeView1
        Me.tvSuchbegriffe.Location = New System.Drawing.Point(0, 40)
        Me.tvSuchbegriffe.Margin = New System.Windows.Forms.Padding(10)
        Me.tvSuchbegriffe.Name = "tvSuchbegriffe"
        Me.tvSuchbegriffe.NodeConnectorStyle = Infragistics.Win.UltraWinTree.NodeConnectorStyle.None
        ScrollBarLook4.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvSuchbegriffe.ScrollBarLook = ScrollBarLook4
        Me.tvSuchbegriffe.ShowRootLines = False
        Me.tvSuchbegriffe.Size = New System.Drawing.Size(273, 821)
        Me.tvSuchbegriffe.TabIndex = 8
        Me.tvSuchbegriffe.UseAppStyling = False
        Me.tvSuchbegriffe.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvSuchbegriffe.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'panSuchbegriffeTop
        '
        Me.panSuchbegriffeTop.BackColor = System.Drawing.Color.White
        Me.panSuchbegriffeTop.Controls.Add(Me.panSuchbegriffeTopLeft)
        Me.panSuchbegriffeTop.Controls.Add(Me.panSuchbegriffeSuchen)
        Me.panSuchbegriffeTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panSuchbegriffeTop.Location = New System.Drawing.Point(0, 0)
        Me.panSuchbegriffeTop.Name = "panSuchbegriffeTop"
        Me.panSuchbegriffeTop.Size = New System.Drawing.Size(273, 40)
        Me.panSuchbegriffeTop.TabIndex = 6
        '
        'panSuchbegriffeTopLeft
        '
        Me.panSuchbegriffeTopLeft.Controls.Add(Me.txtSuchbegriffeSuchen)
        Me.panSuchbegriffeTopLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSuchbegriffeTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.panSuchbegriffeTopLeft.Name = "panSuchbegriffeTopLeft"
        Me.panSuchbegriffeTopLeft.Size = New System.Drawing.Size(217, 40)
        Me.panSuchbegriffeTopLeft.TabIndex = 55
        '
        'txtSuchbegriffeSuchen
        '
        Me.txtSuchbegriffeSuchen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSuchbegriffeSuchen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSuchbegriffeSuchen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuchbegriffeSuchen.Location = New System.Drawing.Point(0, 0)
        Me.txtSuchbegriffeSuchen.Name = "txtSuchbegriffeSuchen"
        Me.txtSuchbegriffeSuchen.Size = New System.Drawing.Size(217, 20)
        Me.txtSuchbegriffeSuchen.TabIndex = 0
        '
        'panSuchbegriffeSuchen
        '
        Me.panSuchbegriffeSuchen.BackColor = System.Drawing.Color.White
        Me.panSuchbegriffeSuchen.Controls.Add(Me.butSuchbegriffeLeeren)
        Me.panSuchbegriffeSuchen.Controls.Add(Me.butSuchbegriffeSuchen)
        Me.panSuchbegriffeSuchen.Dock = System.Windows.Forms.DockStyle.Right
        Me.panSuchbegriffeSuchen.Location = New System.Drawing.Point(217, 0)
        Me.panSuchbegriffeSuchen.Name = "panSuchbegriffeSuchen"
        Me.panSuchbegriffeSuchen.Size = New System.Drawing.Size(56, 40)
        Me.panSuchbegriffeSuchen.TabIndex = 1
        '
        'butSuchbegriffeLeeren
        '
        Me.butSuchbegriffeLeeren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSuchbegriffeLeeren.Location = New System.Drawing.Point(0, 20)
        Me.butSuchbegriffeLeeren.Name = "butSuchbegriffeLeeren"
        Me.butSuchbegriffeLeeren.ShowFocusRect = False
        Me.butSuchbegriffeLeeren.Size = New System.Drawing.Size(56, 20)
        Me.butSuchbegriffeLeeren.TabIndex = 2
        Me.butSuchbegriffeLeeren.TabStop = False
        Me.butSuchbegriffeLeeren.Text = "Leeren"
        '
        'butSuchbegriffeSuchen
        '
        Me.butSuchbegriffeSuchen.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSuchbegriffeSuchen.Location = New System.Drawing.Point(0, 0)
        Me.butSuchbegriffeSuchen.Name = "butSuchbegriffeSuchen"
        Me.butSuchbegriffeSuchen.ShowFocusRect = False
        Me.butSuchbegriffeSuchen.Size = New System.Drawing.Size(56, 20)
        Me.butSuchbegriffeSuchen.TabIndex = 1
        Me.butSuchbegriffeSuchen.TabStop = False
        Me.butSuchbegriffeSuchen.Text = "Suchen"
        '
        'panInhaltBackFEE
        '
        Me.panInhaltBackFEE.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panInhaltBackFEE.Controls.Add(Me.butOeffnenSuchbegriffe)
        Me.panInhaltBackFEE.Controls.Add(Me.butSchlieszenSuchbegriffe)
        Me.panInhaltBackFEE.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panInhaltBackFEE.Location = New System.Drawing.Point(0, 861)
        Me.panInhaltBackFEE.Name = "panInhaltBackFEE"
        Me.panInhaltBackFEE.Size = New System.Drawing.Size(273, 34)
        Me.panInhaltBackFEE.TabIndex = 7
        '
        'butOeffnenSuchbegriffe
        '
        Me.butOeffnenSuchbegriffe.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butOeffnenSuchbegriffe.Location = New System.Drawing.Point(3, 6)
        Me.butOeffnenSuchbegriffe.Name = "butOeffnenSuchbegriffe"
        Me.butOeffnenSuchbegriffe.ShowFocusRect = False
        Me.butOeffnenSuchbegriffe.Size = New System.Drawing.Size(72, 24)
        Me.butOeffnenSuchbegriffe.TabIndex = 74
        Me.butOeffnenSuchbegriffe.TabStop = False
        Me.butOeffnenSuchbegriffe.Text = "Erweitern"
        '
        'butSchlieszenSuchbegriffe
        '
        Me.butSchlieszenSuchbegriffe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSchlieszenSuchbegriffe.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchlieszenSuchbegriffe.Location = New System.Drawing.Point(197, 6)
        Me.butSchlieszenSuchbegriffe.Name = "butSchlieszenSuchbegriffe"
        Me.butSchlieszenSuchbegriffe.ShowFocusRect = False
        Me.butSchlieszenSuchbegriffe.Size = New System.Drawing.Size(72, 24)
        Me.butSchlieszenSuchbegriffe.TabIndex = 75
        Me.butSchlieszenSuchbegriffe.TabStop = False
        Me.butSchlieszenSuchbegriffe.Text = "Reduzieren"
        '
        'tabMenuZVS
        '
        Me.tabMenuZVS.Controls.Add(Me.tvArchiv)
        Me.tabMenuZVS.Controls.Add(Me.panInhaltBackZVS)
        Me.tabMenuZVS.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabMenuZVS.Name = "tabMenuZVS"
        Me.tabMenuZVS.Size = New System.Drawing.Size(273, 895)
        '
        'tvArchiv
        '
        Appearance6.BackColor = System.Drawing.Color.White
        Appearance6.BackColor2 = System.Drawing.Color.White
        Appearance6.BorderColor = System.Drawing.Color.Transparent
        Appearance6.BorderColor2 = System.Drawing.Color.Transparent
        Appearance6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tvArchiv.Appearance = Appearance6
        Me.tvArchiv.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.tvArchiv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvArchiv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvArchiv.HideExpansionIndicators = Infragistics.Win.UltraWinTree.HideExpansionIndicators.Never
        Me.tvArchiv.ImageList = Me.ImageListTreeView1
        Me.tvArchiv.Location = New System.Drawing.Point(0, 0)
        Me.tvArchiv.Name = "tvArchiv"
        Me.tvArchiv.NodeConnectorStyle = Infragistics.Win.UltraWinTree.NodeConnectorStyle.None
        ScrollBarLook5.ViewStyle = Infragistics.Win.UltraWinScrollBar.ScrollBarViewStyle.Windows8
        Me.tvArchiv.ScrollBarLook = ScrollBarLook5
        Me.tvArchiv.ShowRootLines = False
        Me.tvArchiv.Size = New System.Drawing.Size(273, 861)
        Me.tvArchiv.TabIndex = 9
        Me.tvArchiv.UseAppStyling = False
        Me.tvArchiv.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.tvArchiv.ViewStyle = Infragistics.Win.UltraWinTree.ViewStyle.Grid
        '
        'panInhaltBackZVS
        '
        Me.panInhaltBackZVS.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.panInhaltBackZVS.Controls.Add(Me.butOeffnenArchiv)
        Me.panInhaltBackZVS.Controls.Add(Me.butSchlieszenArchiv)
        Me.panInhaltBackZVS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panInhaltBackZVS.Location = New System.Drawing.Point(0, 861)
        Me.panInhaltBackZVS.Name = "panInhaltBackZVS"
        Me.panInhaltBackZVS.Size = New System.Drawing.Size(273, 34)
        Me.panInhaltBackZVS.TabIndex = 6
        '
        'butOeffnenArchiv
        '
        Me.butOeffnenArchiv.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butOeffnenArchiv.Location = New System.Drawing.Point(3, 6)
        Me.butOeffnenArchiv.Name = "butOeffnenArchiv"
        Me.butOeffnenArchiv.ShowFocusRect = False
        Me.butOeffnenArchiv.Size = New System.Drawing.Size(72, 24)
        Me.butOeffnenArchiv.TabIndex = 74
        Me.butOeffnenArchiv.TabStop = False
        Me.butOeffnenArchiv.Text = "Erweitern"
        '
        'butSchlieszenArchiv
        '
        Me.butSchlieszenArchiv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSchlieszenArchiv.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butSchlieszenArchiv.Location = New System.Drawing.Point(196, 6)
        Me.butSchlieszenArchiv.Name = "butSchlieszenArchiv"
        Me.butSchlieszenArchiv.ShowFocusRect = False
        Me.butSchlieszenArchiv.Size = New System.Drawing.Size(72, 24)
        Me.butSchlieszenArchiv.TabIndex = 75
        Me.butSchlieszenArchiv.TabStop = False
        Me.butSchlieszenArchiv.Text = "Reduzieren"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.butUpdate)
        Me.UltraTabPageControl3.Controls.Add(Me.lblUpdatedatum)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 29)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(363, 38)
        '
        'butUpdate
        '
        Me.butUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdate.BackColorInternal = System.Drawing.Color.Transparent
        Me.butUpdate.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butUpdate.ImageSize = New System.Drawing.Size(24, 24)
        Me.butUpdate.Location = New System.Drawing.Point(329, 3)
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.ShowFocusRect = False
        Me.butUpdate.Size = New System.Drawing.Size(32, 32)
        Me.butUpdate.TabIndex = 351
        Me.butUpdate.TabStop = False
        '
        'lblUpdatedatum
        '
        Me.lblUpdatedatum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUpdatedatum.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedatum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedatum.Location = New System.Drawing.Point(8, 12)
        Me.lblUpdatedatum.Name = "lblUpdatedatum"
        Me.lblUpdatedatum.Size = New System.Drawing.Size(315, 16)
        Me.lblUpdatedatum.TabIndex = 349
        Me.lblUpdatedatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.cmbIDProduktgruppe)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(363, 38)
        '
        'cmbIDProduktgruppe
        '
        Me.cmbIDProduktgruppe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIDProduktgruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIDProduktgruppe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIDProduktgruppe.Location = New System.Drawing.Point(8, 5)
        Me.cmbIDProduktgruppe.Name = "cmbIDProduktgruppe"
        Me.cmbIDProduktgruppe.Size = New System.Drawing.Size(350, 22)
        Me.cmbIDProduktgruppe.TabIndex = 1
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.dtpStichtag)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(363, 38)
        '
        'dtpStichtag
        '
        Me.dtpStichtag.AllowNull = False
        Me.dtpStichtag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance7.BackColor = System.Drawing.Color.White
        Appearance7.BackColor2 = System.Drawing.Color.White
        Appearance7.BorderColor = System.Drawing.Color.Transparent
        Appearance7.BorderColor2 = System.Drawing.Color.Transparent
        Appearance7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.dtpStichtag.Appearance = Appearance7
        Me.dtpStichtag.BackColor = System.Drawing.Color.White
        DateButton1.Caption = "Heute"
        Me.dtpStichtag.DateButtons.Add(DateButton1)
        Me.dtpStichtag.DateButtons.Add(DateButton2)
        Me.dtpStichtag.Format = "dddd dd.MM.yyyy"
        Me.dtpStichtag.Location = New System.Drawing.Point(8, 7)
        Me.dtpStichtag.MonthScrollButtonsVisible = Infragistics.Win.DefaultableBoolean.[True]
        Me.dtpStichtag.Name = "dtpStichtag"
        Me.dtpStichtag.NonAutoSizeHeight = 21
        Me.dtpStichtag.NullDateLabel = "keine Auswahl"
        Me.dtpStichtag.Size = New System.Drawing.Size(350, 21)
        Me.dtpStichtag.TabIndex = 1
        Me.dtpStichtag.Value = New Date(2015, 1, 4, 0, 0, 0, 0)
        Me.dtpStichtag.YearScrollButtonsVisible = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.panListeLeft)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(1, 29)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(633, 30)
        '
        'panListeLeft
        '
        Me.panListeLeft.BackColor = System.Drawing.Color.Transparent
        Me.panListeLeft.Controls.Add(Me.butListe)
        Me.panListeLeft.Controls.Add(Me.lblDokumenteAnzahl)
        Me.panListeLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panListeLeft.Location = New System.Drawing.Point(0, 0)
        Me.panListeLeft.Name = "panListeLeft"
        Me.panListeLeft.Size = New System.Drawing.Size(633, 30)
        Me.panListeLeft.TabIndex = 353
        '
        'butListe
        '
        Me.butListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butListe.BackColorInternal = System.Drawing.Color.Transparent
        Me.butListe.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butListe.ImageSize = New System.Drawing.Size(18, 18)
        Me.butListe.Location = New System.Drawing.Point(604, 5)
        Me.butListe.Name = "butListe"
        Me.butListe.ShowFocusRect = False
        Me.butListe.Size = New System.Drawing.Size(24, 24)
        Me.butListe.TabIndex = 352
        Me.butListe.TabStop = False
        Me.butListe.Visible = False
        '
        'lblDokumenteAnzahl
        '
        Me.lblDokumenteAnzahl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDokumenteAnzahl.BackColor = System.Drawing.Color.Transparent
        Me.lblDokumenteAnzahl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDokumenteAnzahl.Location = New System.Drawing.Point(9, 11)
        Me.lblDokumenteAnzahl.Name = "lblDokumenteAnzahl"
        Me.lblDokumenteAnzahl.Size = New System.Drawing.Size(578, 16)
        Me.lblDokumenteAnzahl.TabIndex = 349
        Me.lblDokumenteAnzahl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 1115)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1012, 1)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'MainUltraToolbarsManager
        '
        Me.MainUltraToolbarsManager.DesignerFlags = 1
        Me.MainUltraToolbarsManager.DockWithinContainer = Me
        Me.MainUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainUltraToolbarsManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MainUltraToolbarsManager.LockToolbars = True
        Me.MainUltraToolbarsManager.Office2007UICompatibility = False
        Me.MainUltraToolbarsManager.OptionSets.Add(OptionSet1)
        Me.MainUltraToolbarsManager.Ribbon.FileMenuStyle = Infragistics.Win.UltraWinToolbars.FileMenuStyle.None
        RibbonTab1.Caption = "Start"
        RibbonGroup1.Caption = " "
        ButtonTool1.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        RibbonTab2.Caption = "Dokument"
        RibbonGroup2.Caption = "Konfiguration"
        ButtonTool2.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2})
        RibbonTab2.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup2})
        RibbonTab3.Caption = "Lizenz"
        RibbonGroup3.Caption = "Lizenz"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool85, ButtonTool86, ButtonTool87})
        RibbonGroup4.Caption = "Konfiguration"
        ButtonTool4.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4})
        RibbonGroup5.Caption = "Tools"
        ButtonTool5.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool6.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6})
        RibbonTab3.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup3, RibbonGroup4, RibbonGroup5})
        RibbonTab4.Caption = "Update"
        RibbonGroup6.Caption = "Daten"
        ButtonTool7.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool8.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool9.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9})
        RibbonGroup7.Caption = "Software"
        ButtonTool10.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10})
        RibbonTab4.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup6, RibbonGroup7})
        RibbonTab5.Caption = "Zum Verlag"
        RibbonGroup8.Caption = "Zum Verlag"
        ButtonTool11.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool12.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ButtonTool13.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13})
        RibbonTab5.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup8})
        RibbonTab6.Caption = "Info"
        RibbonGroup9.Caption = "Info"
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        RibbonGroup9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17})
        RibbonTab6.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup9})
        Me.MainUltraToolbarsManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1, RibbonTab2, RibbonTab3, RibbonTab4, RibbonTab5, RibbonTab6})
        Me.MainUltraToolbarsManager.Ribbon.QuickAccessToolbar.Visible = False
        Appearance8.ImageBackground = My.Resources.Resources.RENBEDOR_Logo_HeaderV3
        Appearance8.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Tiled
        Me.MainUltraToolbarsManager.Ribbon.RibbonAreaAppearance = Appearance8
        Me.MainUltraToolbarsManager.Ribbon.Visible = True
        Me.MainUltraToolbarsManager.ShowFullMenusDelay = 0
        Me.MainUltraToolbarsManager.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[True]
        Me.MainUltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2013
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6})
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, PopupMenuTool7})
        UltraToolbar2.Text = "Standard"
        UltraToolbar2.Visible = False
        Me.MainUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        PopupMenuTool8.SharedPropsInternal.Caption = "&Datei"
        PopupMenuTool8.SharedPropsInternal.MergeOrder = 10
        PopupMenuTool8.SharedPropsInternal.MergeType = Infragistics.Win.UltraWinToolbars.MenuMergeType.MergeItems
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21})
        Appearance9.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        ButtonTool22.SharedPropsInternal.AppearancesLarge.Appearance = Appearance9
        Appearance10.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool22.SharedPropsInternal.Caption = "Öffnen"
        ButtonTool22.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        ButtonTool23.SharedPropsInternal.Caption = "Beenden"
        ButtonTool23.SharedPropsInternal.MergeOrder = 20
        ButtonTool23.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        ButtonTool24.SharedPropsInternal.Caption = "Schließen"
        ButtonTool24.SharedPropsInternal.MergeOrder = 20
        PopupMenuTool9.SharedPropsInternal.Caption = "Anzeige"
        PopupMenuTool9.SharedPropsInternal.MergeOrder = 30
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, MdiWindowListTool1})
        MdiWindowListTool2.DisplayArrangeIconsCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.DisplayCascadeCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.DisplayCloseWindowsCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.DisplayMinimizeCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.DisplayTileHorizontalCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.DisplayTileVerticalCommand = Infragistics.Win.UltraWinToolbars.MdiWindowListCommandDisplayStyle.Hide
        MdiWindowListTool2.SharedPropsInternal.Caption = "MDIWindowListTool1"
        ListTool1.DisplayCheckmark = False
        ListTool1.MaxItemsToDisplay = 4
        ListTool1.MoreItemsText = "Weitere Einträge..."
        ListTool1.SharedPropsInternal.Caption = "MRUList"
        ListTool1.SharedPropsInternal.MergeOrder = 20
        PopupMenuTool10.SharedPropsInternal.Caption = "Ä&quivalenzlisten"
        PopupMenuTool10.SharedPropsInternal.MergeOrder = 101
        PopupMenuTool11.SharedPropsInternal.Caption = "F&GSV"
        PopupMenuTool11.SharedPropsInternal.MergeOrder = 60
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33})
        PopupMenuTool12.SharedPropsInternal.Caption = "?"
        PopupMenuTool12.SharedPropsInternal.MergeOrder = 50
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40})
        Appearance11.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesLarge.Appearance = Appearance11
        Appearance12.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool41.SharedPropsInternal.Caption = "Info"
        Appearance13.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesLarge.Appearance = Appearance13
        Appearance14.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool42.SharedPropsInternal.Caption = "Homepage"
        Appearance15.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool43.SharedPropsInternal.Caption = "Shop"
        Appearance17.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesLarge.Appearance = Appearance17
        Appearance18.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool44.SharedPropsInternal.Caption = "Veranstaltungen"
        PopupMenuTool13.SharedPropsInternal.Caption = "Inhaltsverzeichnis"
        Appearance19.Image = CType(resources.GetObject("Appearance58.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesLarge.Appearance = Appearance19
        Appearance20.Image = CType(resources.GetObject("Appearance59.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool45.SharedPropsInternal.Caption = "Inhaltsverzeichnis anzeigen"
        ButtonTool46.SharedPropsInternal.Caption = "überlappend"
        ButtonTool47.SharedPropsInternal.Caption = "untereinander"
        ButtonTool48.SharedPropsInternal.Caption = "nebeneinander"
        Appearance21.Image = CType(resources.GetObject("Appearance60.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesLarge.Appearance = Appearance21
        Appearance22.Image = CType(resources.GetObject("Appearance61.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool49.SharedPropsInternal.Caption = "Kontakt"
        Appearance23.Image = CType(resources.GetObject("Appearance62.Image"), Object)
        ButtonTool50.SharedPropsInternal.AppearancesLarge.Appearance = Appearance23
        Appearance24.Image = CType(resources.GetObject("Appearance63.Image"), Object)
        ButtonTool50.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool50.SharedPropsInternal.Caption = "Organisation"
        ButtonTool51.SharedPropsInternal.Caption = "Suchen"
        Appearance25.Image = CType(resources.GetObject("Appearance64.Image"), Object)
        StateButtonTool1.SharedPropsInternal.AppearancesLarge.Appearance = Appearance25
        Appearance26.Image = CType(resources.GetObject("Appearance65.Image"), Object)
        StateButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        StateButtonTool1.SharedPropsInternal.Caption = "Inhaltsverzeichnis drucken"
        Appearance27.Image = CType(resources.GetObject("Appearance66.Image"), Object)
        ButtonTool52.SharedPropsInternal.AppearancesLarge.Appearance = Appearance27
        Appearance28.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool52.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool52.SharedPropsInternal.Caption = "AGB's"
        Appearance29.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        ButtonTool53.SharedPropsInternal.AppearancesLarge.Appearance = Appearance29
        Appearance30.Image = CType(resources.GetObject("Appearance69.Image"), Object)
        ButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool53.SharedPropsInternal.Caption = "Servicebereich Abo"
        Appearance31.Image = CType(resources.GetObject("Appearance70.Image"), Object)
        ButtonTool54.SharedPropsInternal.AppearancesLarge.Appearance = Appearance31
        Appearance32.Image = CType(resources.GetObject("Appearance71.Image"), Object)
        ButtonTool54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool54.SharedPropsInternal.Caption = "Hilfe"
        ButtonTool55.SharedPropsInternal.Caption = "Alle Fenster schließen"
        PopupMenuTool14.SharedPropsInternal.Caption = "Optionen"
        PopupMenuTool14.SharedPropsInternal.MergeOrder = 40
        ButtonTool59.InstanceProps.IsFirstInGroup = True
        ButtonTool60.InstanceProps.IsFirstInGroup = True
        ButtonTool62.InstanceProps.IsFirstInGroup = True
        ButtonTool63.InstanceProps.IsFirstInGroup = True
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64})
        Appearance33.Image = CType(resources.GetObject("Appearance72.Image"), Object)
        ButtonTool65.SharedPropsInternal.AppearancesLarge.Appearance = Appearance33
        Appearance34.Image = CType(resources.GetObject("Appearance73.Image"), Object)
        ButtonTool65.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool65.SharedPropsInternal.Caption = "Online Update"
        Appearance35.Image = CType(resources.GetObject("Appearance74.Image"), Object)
        ButtonTool66.SharedPropsInternal.AppearancesLarge.Appearance = Appearance35
        Appearance36.Image = CType(resources.GetObject("Appearance75.Image"), Object)
        ButtonTool66.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool66.SharedPropsInternal.Caption = "Datenträger Update"
        Appearance37.Image = CType(resources.GetObject("Appearance76.Image"), Object)
        ButtonTool67.SharedPropsInternal.AppearancesLarge.Appearance = Appearance37
        Appearance38.Image = CType(resources.GetObject("Appearance77.Image"), Object)
        ButtonTool67.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool67.SharedPropsInternal.Caption = "Server Update"
        ButtonTool68.SharedPropsInternal.Caption = "Lizenz hinzufügen / reaktivieren"
        Appearance39.Image = CType(resources.GetObject("Appearance78.Image"), Object)
        ButtonTool69.SharedPropsInternal.AppearancesLarge.Appearance = Appearance39
        Appearance40.Image = CType(resources.GetObject("Appearance79.Image"), Object)
        ButtonTool69.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool69.SharedPropsInternal.Caption = "Lizenzen verwalten"
        Appearance41.Image = CType(resources.GetObject("Appearance80.Image"), Object)
        ButtonTool70.SharedPropsInternal.AppearancesLarge.Appearance = Appearance41
        Appearance42.Image = CType(resources.GetObject("Appearance81.Image"), Object)
        ButtonTool70.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool70.SharedPropsInternal.Caption = "Proxy"
        Appearance43.Image = CType(resources.GetObject("Appearance82.Image"), Object)
        ButtonTool71.SharedPropsInternal.AppearancesLarge.Appearance = Appearance43
        Appearance44.Image = CType(resources.GetObject("Appearance83.Image"), Object)
        ButtonTool71.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        ButtonTool71.SharedPropsInternal.Caption = "Newsletter"
        Appearance45.Image = CType(resources.GetObject("Appearance84.Image"), Object)
        ButtonTool72.SharedPropsInternal.AppearancesLarge.Appearance = Appearance45
        Appearance46.Image = CType(resources.GetObject("Appearance85.Image"), Object)
        ButtonTool72.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        ButtonTool72.SharedPropsInternal.Caption = "Dokument Einstellungen"
        Appearance47.Image = CType(resources.GetObject("Appearance86.Image"), Object)
        ButtonTool73.SharedPropsInternal.AppearancesLarge.Appearance = Appearance47
        Appearance48.Image = CType(resources.GetObject("Appearance87.Image"), Object)
        ButtonTool73.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        ButtonTool73.SharedPropsInternal.Caption = "Versions Update"
        Appearance49.Image = CType(resources.GetObject("Appearance88.Image"), Object)
        ButtonTool74.SharedPropsInternal.AppearancesLarge.Appearance = Appearance49
        Appearance50.Image = CType(resources.GetObject("Appearance89.Image"), Object)
        ButtonTool74.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        ButtonTool74.SharedPropsInternal.Caption = "Wörterbuch Verkehrswesen"
        Appearance51.Image = CType(resources.GetObject("Appearance90.Image"), Object)
        ButtonTool75.SharedPropsInternal.AppearancesLarge.Appearance = Appearance51
        Appearance52.Image = CType(resources.GetObject("Appearance91.Image"), Object)
        ButtonTool75.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        ButtonTool75.SharedPropsInternal.Caption = "Leistungsbeschreibungen"
        Appearance53.Image = CType(resources.GetObject("Appearance92.Image"), Object)
        ButtonTool76.SharedPropsInternal.AppearancesLarge.Appearance = Appearance53
        Appearance54.Image = CType(resources.GetObject("Appearance93.Image"), Object)
        ButtonTool76.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        ButtonTool76.SharedPropsInternal.Caption = "Lizenz hinzufügen"
        Appearance55.Image = CType(resources.GetObject("Appearance94.Image"), Object)
        ButtonTool77.SharedPropsInternal.AppearancesLarge.Appearance = Appearance55
        Appearance56.Image = CType(resources.GetObject("Appearance95.Image"), Object)
        ButtonTool77.SharedPropsInternal.AppearancesSmall.Appearance = Appearance56
        ButtonTool77.SharedPropsInternal.Caption = "Lizenz deaktivieren"
        Appearance57.Image = CType(resources.GetObject("Appearance96.Image"), Object)
        ButtonTool78.SharedPropsInternal.AppearancesLarge.Appearance = Appearance57
        Appearance58.Image = CType(resources.GetObject("Appearance97.Image"), Object)
        ButtonTool78.SharedPropsInternal.AppearancesSmall.Appearance = Appearance58
        ButtonTool78.SharedPropsInternal.Caption = "ABO reaktivieren"
        Appearance59.Image = CType(resources.GetObject("Appearance98.Image"), Object)
        ButtonTool79.SharedPropsInternal.AppearancesLarge.Appearance = Appearance59
        Appearance60.Image = CType(resources.GetObject("Appearance99.Image"), Object)
        ButtonTool79.SharedPropsInternal.AppearancesSmall.Appearance = Appearance60
        ButtonTool79.SharedPropsInternal.Caption = "Online-Verbindung testen"
        Appearance61.Image = CType(resources.GetObject("Appearance100.Image"), Object)
        ButtonTool80.SharedPropsInternal.AppearancesLarge.Appearance = Appearance61
        Appearance62.Image = CType(resources.GetObject("Appearance101.Image"), Object)
        ButtonTool80.SharedPropsInternal.AppearancesSmall.Appearance = Appearance62
        ButtonTool80.SharedPropsInternal.Caption = "Datenpfad testen"
        PopupMenuTool15.SharedPropsInternal.Caption = "Inhalt"
        PopupMenuTool15.SharedPropsInternal.MergeOrder = 20
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool81, StateButtonTool2})
        Appearance63.Image = My.Resources.Resources.picMISALORLogo32
        ButtonTool82.SharedPropsInternal.AppearancesLarge.Appearance = Appearance63
        ButtonTool82.SharedPropsInternal.Caption = "MISALOR News"
        Appearance64.Image = CType(resources.GetObject("Appearance103.Image"), Object)
        ButtonTool83.SharedPropsInternal.AppearancesLarge.Appearance = Appearance64
        Appearance65.Image = CType(resources.GetObject("Appearance104.Image"), Object)
        ButtonTool83.SharedPropsInternal.AppearancesSmall.Appearance = Appearance65
        ButtonTool83.SharedPropsInternal.Caption = "Kommentare sichern"
        Appearance66.Image = CType(resources.GetObject("Appearance105.Image"), Object)
        ButtonTool84.SharedPropsInternal.AppearancesLarge.Appearance = Appearance66
        Appearance67.Image = CType(resources.GetObject("Appearance106.Image"), Object)
        ButtonTool84.SharedPropsInternal.AppearancesSmall.Appearance = Appearance67
        ButtonTool84.SharedPropsInternal.Caption = "Kommentare laden"
        Me.MainUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool8, ButtonTool22, ButtonTool23, ButtonTool24, PopupMenuTool9, MdiWindowListTool2, ListTool1, PopupMenuTool10, PopupMenuTool11, PopupMenuTool12, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, PopupMenuTool13, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, StateButtonTool1, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, PopupMenuTool14, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, PopupMenuTool15, ButtonTool82, ButtonTool83, ButtonTool84})
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 149)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 965)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1011, 149)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 965)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'panBackLeft
        '
        Me.panBackLeft.Controls.Add(Me.tabMenu)
        Me.panBackLeft.Controls.Add(Me.tabUpdateStichtag)
        Me.panBackLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panBackLeft.Location = New System.Drawing.Point(2, 149)
        Me.panBackLeft.Name = "panBackLeft"
        Me.panBackLeft.Size = New System.Drawing.Size(365, 965)
        Me.panBackLeft.TabIndex = 45
        '
        'tabMenu
        '
        Appearance68.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance68.BorderColor = System.Drawing.Color.Transparent
        Appearance68.ImageBackgroundOrigin = Infragistics.Win.ImageBackgroundOrigin.Form
        Appearance68.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance68.ImageVAlign = Infragistics.Win.VAlign.Top
        Appearance68.TextHAlignAsString = "Center"
        Appearance68.TextTrimming = Infragistics.Win.TextTrimming.Word
        Appearance68.TextVAlignAsString = "Middle"
        Me.tabMenu.Appearance = Appearance68
        Appearance69.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabMenu.ClientAreaAppearance = Appearance69
        Me.tabMenu.Controls.Add(Me.UltraTabSharedControlsPage3)
        Me.tabMenu.Controls.Add(Me.tabMenuSuche)
        Me.tabMenu.Controls.Add(Me.tabMenuVerlauf)
        Me.tabMenu.Controls.Add(Me.tabMenuFEE)
        Me.tabMenu.Controls.Add(Me.tabMenuSVT)
        Me.tabMenu.Controls.Add(Me.tabMenuSTA)
        Me.tabMenu.Controls.Add(Me.tabMenuZVS)
        Me.tabMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMenu.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance70.ForeColor = System.Drawing.Color.White
        Me.tabMenu.HotTrackAppearance = Appearance70
        Me.tabMenu.ImageSize = New System.Drawing.Size(32, 32)
        Me.tabMenu.Location = New System.Drawing.Point(0, 68)
        Me.tabMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.tabMenu.MinTabWidth = 80
        Me.tabMenu.Name = "tabMenu"
        Appearance71.ForeColor = System.Drawing.Color.White
        Me.tabMenu.SelectedTabAppearance = Appearance71
        Me.tabMenu.SharedControlsPage = Me.UltraTabSharedControlsPage3
        Me.tabMenu.Size = New System.Drawing.Size(365, 897)
        Me.tabMenu.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabMenu.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabMenu.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabMenu.TabIndex = 6
        Me.tabMenu.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
        Me.tabMenu.TabPadding = New System.Drawing.Size(10, 10)
        Me.tabMenu.TabPageMargins.Bottom = 0
        Me.tabMenu.TabPageMargins.Left = 0
        Me.tabMenu.TabPageMargins.Right = 0
        Me.tabMenu.TabPageMargins.Top = 0
        Appearance72.Image = My.Resources.Resources.picSearch2Gray32
        UltraTab1.Appearance = Appearance72
        Appearance73.BackColor = System.Drawing.Color.White
        UltraTab1.ClientAreaAppearance = Appearance73
        Appearance74.ForeColor = System.Drawing.Color.White
        Appearance74.Image = My.Resources.Resources.picSearch2White32
        UltraTab1.HotTrackAppearance = Appearance74
        UltraTab1.Key = "Suche"
        Appearance75.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance75.ForeColor = System.Drawing.Color.White
        Appearance75.Image = My.Resources.Resources.picSearch2White32
        UltraTab1.SelectedAppearance = Appearance75
        UltraTab1.TabPage = Me.tabMenuSTA
        UltraTab1.Text = "Suche"
        UltraTab1.ToolTipText = "Suche"
        Appearance76.Image = My.Resources.Resources.picFavoriteGray32
        UltraTab2.Appearance = Appearance76
        Appearance77.BackColor = System.Drawing.Color.White
        UltraTab2.ClientAreaAppearance = Appearance77
        Appearance78.ForeColor = System.Drawing.Color.White
        Appearance78.Image = My.Resources.Resources.picFavoriteWhite32
        UltraTab2.HotTrackAppearance = Appearance78
        UltraTab2.Key = "Favoriten"
        Appearance79.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance79.Image = My.Resources.Resources.picFavoriteWhite32
        UltraTab2.SelectedAppearance = Appearance79
        UltraTab2.TabPage = Me.tabMenuSuche
        UltraTab2.Text = "Favoriten"
        Appearance80.Image = My.Resources.Resources.picCalendarGray32
        UltraTab3.Appearance = Appearance80
        Appearance81.BackColor = System.Drawing.Color.White
        UltraTab3.ClientAreaAppearance = Appearance81
        Appearance82.ForeColor = System.Drawing.Color.White
        Appearance82.Image = My.Resources.Resources.picCalendarWhite32
        UltraTab3.HotTrackAppearance = Appearance82
        UltraTab3.Key = "Verlauf"
        Appearance83.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance83.Image = My.Resources.Resources.picCalendarWhite32
        UltraTab3.SelectedAppearance = Appearance83
        UltraTab3.TabPage = Me.tabMenuVerlauf
        UltraTab3.Text = "Chronik"
        Appearance84.Image = My.Resources.Resources.picLibraryRVSGray32
        UltraTab4.Appearance = Appearance84
        Appearance85.ForeColor = System.Drawing.Color.White
        Appearance85.Image = My.Resources.Resources.picLibraryRVSWhite32
        UltraTab4.HotTrackAppearance = Appearance85
        UltraTab4.Key = "Gesamt"
        Appearance86.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance86.Image = My.Resources.Resources.picLibraryRVSWhite32
        UltraTab4.SelectedAppearance = Appearance86
        UltraTab4.TabPage = Me.tabMenuSVT
        UltraTab4.Text = "Gesamt"
        UltraTab4.ToolTipText = "Gesamtverzeichniss"
        Appearance87.Image = My.Resources.Resources.picBegriffSuchenGray32
        UltraTab5.Appearance = Appearance87
        Appearance88.BackColor = System.Drawing.Color.White
        UltraTab5.ClientAreaAppearance = Appearance88
        Appearance89.ForeColor = System.Drawing.Color.White
        Appearance89.Image = My.Resources.Resources.picBegriffSuchenWhite32
        UltraTab5.HotTrackAppearance = Appearance89
        UltraTab5.Key = "Suchbegriffe"
        Appearance90.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance90.ForeColor = System.Drawing.Color.White
        Appearance90.Image = My.Resources.Resources.picBegriffSuchenWhite32
        UltraTab5.SelectedAppearance = Appearance90
        UltraTab5.TabPage = Me.tabMenuFEE
        UltraTab5.Text = "Suchbegriffe"
        UltraTab5.ToolTipText = "Suchbegriffe"
        Appearance91.Image = My.Resources.Resources.picArchiveGrey32
        UltraTab6.Appearance = Appearance91
        Appearance92.ForeColor = System.Drawing.Color.White
        Appearance92.Image = My.Resources.Resources.picArchiveWhite32
        UltraTab6.HotTrackAppearance = Appearance92
        UltraTab6.Key = "Archiv"
        Appearance93.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance93.Image = My.Resources.Resources.picArchiveWhite32
        UltraTab6.SelectedAppearance = Appearance93
        UltraTab6.TabPage = Me.tabMenuZVS
        UltraTab6.Text = "Archiv"
        UltraTab6.ToolTipText = "Archiv"
        Me.tabMenu.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6})
        Me.tabMenu.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.tabMenu.UseAppStyling = False
        Me.tabMenu.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.tabMenu.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage3
        '
        Me.UltraTabSharedControlsPage3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage3.Name = "UltraTabSharedControlsPage3"
        Me.UltraTabSharedControlsPage3.Size = New System.Drawing.Size(273, 895)
        '
        'tabUpdateStichtag
        '
        Appearance94.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance94.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance94.BorderColor = System.Drawing.Color.Transparent
        Appearance94.FontData.Name = "Segoe UI"
        Appearance94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tabUpdateStichtag.Appearance = Appearance94
        Appearance95.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabUpdateStichtag.ClientAreaAppearance = Appearance95
        Me.tabUpdateStichtag.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabUpdateStichtag.Controls.Add(Me.UltraTabPageControl1)
        Me.tabUpdateStichtag.Controls.Add(Me.UltraTabPageControl2)
        Me.tabUpdateStichtag.Controls.Add(Me.UltraTabPageControl3)
        Me.tabUpdateStichtag.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabUpdateStichtag.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.tabUpdateStichtag.Location = New System.Drawing.Point(0, 0)
        Me.tabUpdateStichtag.Name = "tabUpdateStichtag"
        Appearance96.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance96.ForeColor = System.Drawing.Color.White
        Me.tabUpdateStichtag.SelectedTabAppearance = Appearance96
        Me.tabUpdateStichtag.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabUpdateStichtag.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabUpdateStichtag.ShowToolTips = False
        Me.tabUpdateStichtag.Size = New System.Drawing.Size(365, 68)
        Me.tabUpdateStichtag.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabUpdateStichtag.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabUpdateStichtag.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabUpdateStichtag.TabIndex = 46
        Me.tabUpdateStichtag.TabPadding = New System.Drawing.Size(5, 5)
        Appearance97.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        UltraTab7.ClientAreaAppearance = Appearance97
        Appearance98.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance98.ForeColor = System.Drawing.Color.White
        UltraTab7.SelectedAppearance = Appearance98
        UltraTab7.TabPage = Me.UltraTabPageControl3
        UltraTab7.Text = "Update"
        Appearance99.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        UltraTab8.ClientAreaAppearance = Appearance99
        Appearance100.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance100.ForeColor = System.Drawing.Color.White
        UltraTab8.SelectedAppearance = Appearance100
        UltraTab8.TabPage = Me.UltraTabPageControl2
        UltraTab8.Text = "Produkt"
        UltraTab8.Visible = False
        Appearance101.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        UltraTab9.ClientAreaAppearance = Appearance101
        Appearance102.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance102.ForeColor = System.Drawing.Color.White
        UltraTab9.SelectedAppearance = Appearance102
        UltraTab9.TabPage = Me.UltraTabPageControl1
        UltraTab9.Text = "Stichtag"
        UltraTab9.Visible = False
        Me.tabUpdateStichtag.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab7, UltraTab8, UltraTab9})
        Me.tabUpdateStichtag.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.tabUpdateStichtag.UseAppStyling = False
        Me.tabUpdateStichtag.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(363, 38)
        '
        'panListBack
        '
        Me.panListBack.Controls.Add(Me.dgArtikel)
        Me.panListBack.Controls.Add(Me.panListeTop)
        Me.panListBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.panListBack.Location = New System.Drawing.Point(375, 149)
        Me.panListBack.Name = "panListBack"
        Me.panListBack.Size = New System.Drawing.Size(635, 164)
        Me.panListBack.TabIndex = 55
        '
        'dgArtikel
        '
        Me.dgArtikel.DisplayLayout.InterBandSpacing = 10
        Me.dgArtikel.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgArtikel.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgArtikel.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.dgArtikel.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgArtikel.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgArtikel.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgArtikel.DisplayLayout.UseFixedHeaders = True
        Me.dgArtikel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgArtikel.Location = New System.Drawing.Point(0, 60)
        Me.dgArtikel.Name = "dgArtikel"
        Me.dgArtikel.Size = New System.Drawing.Size(635, 104)
        Me.dgArtikel.TabIndex = 19
        '
        'panListeTop
        '
        Me.panListeTop.Controls.Add(Me.tabDokumente)
        Me.panListeTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panListeTop.Location = New System.Drawing.Point(0, 0)
        Me.panListeTop.Name = "panListeTop"
        Me.panListeTop.Size = New System.Drawing.Size(635, 60)
        Me.panListeTop.TabIndex = 1
        '
        'tabDokumente
        '
        Appearance103.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance103.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance103.BorderColor = System.Drawing.Color.Transparent
        Appearance103.FontData.Name = "Segoe UI"
        Appearance103.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.tabDokumente.Appearance = Appearance103
        Appearance104.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance104.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.tabDokumente.ClientAreaAppearance = Appearance104
        Me.tabDokumente.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tabDokumente.Controls.Add(Me.UltraTabPageControl6)
        Me.tabDokumente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDokumente.Location = New System.Drawing.Point(0, 0)
        Me.tabDokumente.Name = "tabDokumente"
        Me.tabDokumente.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tabDokumente.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabDokumente.ShowToolTips = False
        Me.tabDokumente.Size = New System.Drawing.Size(635, 60)
        Me.tabDokumente.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabDokumente.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(0)
        Me.tabDokumente.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabDokumente.TabIndex = 46
        Me.tabDokumente.TabPadding = New System.Drawing.Size(5, 5)
        Appearance105.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance105.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        UltraTab10.ClientAreaAppearance = Appearance105
        Appearance106.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance106.ForeColor = System.Drawing.Color.White
        UltraTab10.SelectedAppearance = Appearance106
        UltraTab10.TabPage = Me.UltraTabPageControl6
        UltraTab10.Text = "Dokumente"
        Me.tabDokumente.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab10})
        Me.tabDokumente.UseAppStyling = False
        Me.tabDokumente.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(633, 30)
        '
        'UltraTabbedMdiManager1
        '
        Appearance107.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance107.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Appearance107.BorderColor = System.Drawing.Color.Transparent
        Appearance107.BorderColor2 = System.Drawing.Color.Transparent
        Appearance107.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance107.FontData.Name = "Segoe UI"
        Appearance107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.UltraTabbedMdiManager1.Appearance = Appearance107
        Me.UltraTabbedMdiManager1.BorderColor = System.Drawing.Color.Transparent
        Me.UltraTabbedMdiManager1.BorderStyle = Infragistics.Win.UltraWinTabbedMdi.MdiClientBorderStyle.None
        Me.UltraTabbedMdiManager1.MdiParent = Me
        Me.UltraTabbedMdiManager1.TabGroupSettings.CloseButtonLocation = Infragistics.Win.UltraWinTabs.TabCloseButtonLocation.Tab
        Me.UltraTabbedMdiManager1.TabGroupSettings.MaxTabWidth = 150
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabAreaMargins.Left = 0
        Me.UltraTabbedMdiManager1.TabNavigationMode = Infragistics.Win.UltraWinTabbedMdi.MdiTabNavigationMode.VisibleOrder
        Appearance108.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance108.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance108.ForeColor = System.Drawing.Color.White
        Appearance108.ForeColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.UltraTabbedMdiManager1.TabSettings.ActiveTabAppearance = Appearance108
        Appearance109.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance109.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Appearance109.ForeColor = System.Drawing.Color.White
        Appearance109.ForeColorDisabled = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.UltraTabbedMdiManager1.TabSettings.SelectedTabAppearance = Appearance109
        Me.UltraTabbedMdiManager1.UseAppStyling = False
        Me.UltraTabbedMdiManager1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1012, 149)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 1
        Me._frmMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 1114)
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1012, 1)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 1
        Me._frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(1, 149)
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(1, 965)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 1
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1010, 149)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(1, 965)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainUltraToolbarsManager
        '
        'splitLeft
        '
        Me.splitLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.splitLeft.Location = New System.Drawing.Point(367, 149)
        Me.splitLeft.MinSize = 92
        Me.splitLeft.Name = "splitLeft"
        Me.splitLeft.RestoreExtent = 365
        Me.splitLeft.Size = New System.Drawing.Size(8, 965)
        Me.splitLeft.TabIndex = 79
        Me.splitLeft.UseAppStyling = False
        Me.splitLeft.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.splitLeft.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'splitDokuTop
        '
        Me.splitDokuTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.splitDokuTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitDokuTop.Location = New System.Drawing.Point(375, 313)
        Me.splitDokuTop.Name = "splitDokuTop"
        Me.splitDokuTop.RestoreExtent = 164
        Me.splitDokuTop.Size = New System.Drawing.Size(635, 8)
        Me.splitDokuTop.TabIndex = 88
        Me.splitDokuTop.UseAppStyling = False
        Me.splitDokuTop.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.splitDokuTop.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'frmHaupt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1012, 1116)
        Me.Controls.Add(Me.splitDokuTop)
        Me.Controls.Add(Me.panListBack)
        Me.Controls.Add(Me.splitLeft)
        Me.Controls.Add(Me.panBackLeft)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.IsMdiContainer = True
        Me.Name = "frmHaupt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "+"
        Me.tabMenuSTA.ResumeLayout(False)
        Me.tabMenuSTA.PerformLayout()
        CType(Me.chkSearchSnippet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSearchHaeufigkeit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSearchNurImTitel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optArchiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMenuSuche.ResumeLayout(False)
        CType(Me.tvFavoriten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFavoritenBot.ResumeLayout(False)
        Me.tabMenuVerlauf.ResumeLayout(False)
        CType(Me.tvVerlauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panVerlaufBot.ResumeLayout(False)
        Me.tabMenuSVT.ResumeLayout(False)
        CType(Me.tvInhalt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInhaltBackSVT.ResumeLayout(False)
        Me.tabMenuFEE.ResumeLayout(False)
        CType(Me.tvSuchbegriffe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSuchbegriffeTop.ResumeLayout(False)
        Me.panSuchbegriffeTopLeft.ResumeLayout(False)
        Me.panSuchbegriffeTopLeft.PerformLayout()
        Me.panSuchbegriffeSuchen.ResumeLayout(False)
        Me.panInhaltBackFEE.ResumeLayout(False)
        Me.tabMenuZVS.ResumeLayout(False)
        CType(Me.tvArchiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInhaltBackZVS.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.dtpStichtag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.panListeLeft.ResumeLayout(False)
        CType(Me.MainUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBackLeft.ResumeLayout(False)
        CType(Me.tabMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMenu.ResumeLayout(False)
        CType(Me.tabUpdateStichtag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUpdateStichtag.ResumeLayout(False)
        Me.panListBack.ResumeLayout(False)
        CType(Me.dgArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panListeTop.ResumeLayout(False)
        CType(Me.tabDokumente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDokumente.ResumeLayout(False)
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

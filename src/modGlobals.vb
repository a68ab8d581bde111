' Holds the program's shared state as public module fields: version and update settings, database
' paths and separate read and write connection strings, cached data tables for licences, articles,
' groups and links, licence and proxy details, PDF viewer options, the PDF in use and search
' switches. Other modules read and write these fields directly, so a value is valid only after the
' code that fills it has run. The shown modules read the article tables, the product group ID, the
' read connection string, the main form and the printing flag, but none of them sets these values.
Imports System.Data.OleDb
Imports System.Windows.Forms

Module modGlobals
    Public strSYSSeltaTiaVersion As String = "3.0.9"
    Public dblSoftwareVersion As Double = 3.0

    Public strSYSUpdateDatei As String = "SeltaTia3Install.exe"
    Public strSYSUpdateGetFile As String = "http://www.update-portal.example/MISALORService2/getit.aspx"
    Public strSYSGetStart As String = "http://www.update-portal.example/MISALORService2/getstart.aspx"
    Public strSYSArbeitsplatz As String
    Public strSYSDBPfad As String
    Public bolSYSDBPfadIsLocal As Boolean = False
    Public bolSYSStartReady As Boolean = False
    ''' <summary>
    ''' Parent window for articles opened by openArtikelAllgemein, which takes no form of its own,
    ''' so this field must be set before that call.
    ''' </summary>
    Public aktfrmHaupt As frmHaupt
    Public frmAktPDFSplashkl As frmSplashkl
    ''' <summary>
    ''' GetServersoftware and GetClientsoftware use this value. While it is still Nothing, opening
    ''' the connection fails and both return 0.
    ''' </summary>
    Public strConnectionRead As String
    Public strConnectionIndexRead As String
    Public strConnectionSeitenIndexRead As String
    Public strConnectionWrite As String
    Public strConnectionIndexWrite As String
    Public strConnectionSeitenIndexWrite As String
    Public aktDrucker As String
    ''' <summary>
    ''' While this flag is True, OpenLink shows a notice and opens nothing, so links stay blocked
    ''' until whatever sets the flag clears it again.
    ''' </summary>
    Public bolAktDruck As Boolean
    Public dtLizenzen As DataTable
    Public dtAppLizenzen As DataTable
    Public dtProduktgruppen As DataTable
    Public dtProduktionen As DataTable
    Public dtNews As DataTable
    Public dtAppLizenzenArtikel As DataTable
    ''' <summary>
    ''' openArtikelAllgemein searches this table instead of dtArtikel when bolEinzelbezug is True.
    ''' GetArtikelDBMD5 reads it second, so its md5FGD value takes precedence over the one in
    ''' dtArtikel.
    ''' </summary>
    Public dtAppArtikel As DataTable
    Public dtAppArtikelLink As DataTable
    ''' <summary>
    ''' The table of contents selects rows by IDArtikelgruppeParent, sorts them by Sortierung and
    ''' then Bezeichnung, and descends through IDArtikelgruppe, so all of these columns must exist.
    ''' </summary>
    Public dtArtikelGruppe As DataTable
    ''' <summary>
    ''' Articles are listed per group by IDArtikelgruppe, newest Ausgabedatum first, then by
    ''' Bezeichnung.
    ''' </summary>
    Public dtArtikelArtikelgruppen As DataTable
    Public dtArtikelSuchbegriff As DataTable
    Public dtArtikelArtikelSuchbegriff As DataTable
    Public dtArtikelLink As DataTable
    ''' <summary>
    ''' Searched by IDArtikel. The opening code reads ArtikelDatei, Artikelnr, Abkuerzung,
    ''' Bezeichnung, Ausgabedatum and Ausserkraftdatum, and GetArtikelDBMD5 reads md5FGD.
    ''' </summary>
    Public dtArtikel As DataTable
    Public dsArtikelListe As DataSet
    Public dsVerlauf As DataSet
    Public dsFavoriten As DataSet
    Public dtSYSTEMPVerlauf As DataTable
    Public datPUBStichtag As Date
    Public datPUBLetzterStichtag As Date
    Public datPUBLizenzStichtag As Date
    Public datPUBLizenzGueltigAb As Date
    Public datPUBDatenStichtag As Date
    Public datPUBLetztesUpdate As Date
    Public strSYSKunde As String
    Public strSYSOrt As String
    Public strSYSLizenzkey As String
    Public strSYSLizenzkeyZusatz As String = ""
    Public strSYSRegistrierkey As String
    Public strSYSFreischaltkey As String
    Public intSYSLizenzart As Long
    ''' <summary>
    ''' Root of the table of contents: groups whose IDArtikelgruppeParent equals this value form
    ''' level 0.
    ''' </summary>
    Public strSYSIDProduktgruppe As String
    Public intSYSIDINTProduktgruppe As Long
    Public intSYSLizenznummer As Long
    Public strSYSMachineID As String
    Public strSYSIDLizenzen As String
    Public strSYSAppKunde As String
    Public strSYSAppOrt As String
    Public strSYSAppLizenzkey As String
    Public strSYSAppRegistrierkey As String
    Public strSYSAppFreischaltkey As String
    Public intSYSAppLizenzart As Long
    Public intSYSAppIDINTApplication As Long
    Public intSYSAppLizenznummer As Long
    Public strSYSAppIDAppLizenzen As String
    Public strSYSProxyServer As String
    Public strSYSProxyUser As String
    Public strSYSProxyPassword As String
    Public strSYSProxyDomain As String
    Public strSYSProxyAuthType As Short = 0
    Public bolSYSSchulversion As Boolean
    Public bolSYSAppSchulversion As Boolean
    Public bolSYSPDFDrucken As Boolean = False
    Public bolSYSPDFSpeichern As Boolean = False
    Public bolSYSPDFTextKopieren As Boolean = False
    Public bolSYSDrucken As Boolean = False

    Public strSYSPDFPrerenderDocumentPages As Boolean = False
    Public strSYSPDFDelayedLoadForFileAttachments As Boolean = True
    Public strSYSPDFIncrementalLoad As Boolean = False
    Public strSYSPDFCacheRenderedPages As Boolean = True
    Public strSYSPDFDisplayMode As Short = 2

    Public aktSYSDatenpfad As modGetCheckDatenpfad.DatenpfadAktiv

    Public bolSYSClosing As Boolean
    Public intSYSClosingLayout As FormWindowState
    Public strAktPDFName As String
    Public strAktPDFPfad As String
    Public strAktPDFSuchen As String
    Public strAktPDFIDArtikel As String
    Public bolAktPDFOhnePasswort As Boolean
    Public bolAktPDFGetOpen As Boolean
    Public bolAktPDFGetPrint As Boolean = False
    Public bolSYSStartDatenNochalsLaden As Boolean = False

    Public strSYSIDArtikelINHALT As String = ""
    Public strSYSIDAppArtikelINHALT As String = ""
    Public strSYSIDArtikelABKUERZ As String = ""
    Public strSYSIDAppArtikelABKUERZ As String = ""

    Public bolSYSGueltigeAboLizenzVorhanden As Boolean = False
    Public bolSYSGueltigeEinzelLizenzVorhanden As Boolean = False

    Public bolSYSLizenzAktuellGeloescht As Boolean = False
    Public bolNotShowTextMessage As Boolean = False
    Public bolMakeMD5Lokal As Boolean

    Public bolSYSSearchNurImTitel As Boolean = False
    Public bolSYSSearchPhonetisch As Boolean = False
    Public bolSYSSearchHaeufigkeit As Boolean = False
    Public bolSYSSearchSnippet As Boolean = False
    Public bolSYSSearchOnlyGruppe As Boolean = False

    'Inifragistics Konfiguration
    Public gloInfragisticsNoFocusRect As InfragisticsNoFocusRect

End Module

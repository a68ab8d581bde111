' Partial form class holding the state fields, Win32 print-spooler imports, dispose logic and
' WithEvents control fields for a PDF viewing window. The window has a page view, bookmarks, page
' navigation and zoom panels, search and dictionary trees, document-property text boxes and a
' comment panel. Because every control and the report object are declared WithEvents, any Handles
' clause in the class binds to them, and assigning a new instance rebinds those handlers.
' Components held in the shared container are released together by the Dispose override.
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime.InteropServices

Imports SeltaTia.modConstantsAPI
Imports SeltaTia.modAllgemein
Imports SeltaTia.modDatenFind
Imports SeltaTia.modStringRoutines
Imports SeltaTia.modKonstanten
Imports SeltaTia.modGlobalFile
Imports SeltaTia.modMsgBox
Imports SeltaTia.modDBAktionen
Imports SeltaTia.modPDFAktionen

Imports Infragistics.Win.UltraWinTree
Imports O2S.Components.PDFView4NET
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Forms
Imports O2S.Components.PDF4NET.Annotations

Imports C1.C1Report

Partial Public Class frmPDF

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public fields take no validation on assignment, so any value set from outside reaches the
    ''' members of the class that read them unchanged.
    ''' </summary>
    Public strPDFName As String
    Public strPDFPfad As String
    Public strSuchen As String
    Public strIDArtikel As String
    Public bolOhnePasswort As Boolean

    Private aktLizenzPDFDaten As LizenzPDFDaten
    Private strPathExt As String
    Private bolGesperrt As Boolean
    Private bolSucheGeaendert As Boolean
    ''' <summary>
    ''' Declared as a 64-bit Long even though its prefix suggests Integer, so page numbers assigned
    ''' from Integer sources widen without loss.
    ''' </summary>
    Private intAktStartSeite As Long
    Private dsKommentar As DataSet
    Private mstrInfo As StringBuilder

    ''' <summary>
    ''' Declared WithEvents, so Handles clauses bound to c1r follow whatever instance is assigned to
    ''' the field; while it is Nothing, no report events fire.
    ''' </summary>
    Private WithEvents c1r As C1.C1Report.C1Report

    ''' <summary>
    ''' Binds the wide-character export directly, because ExactSpelling prevents any A/W name
    ''' lookup. SetLastError lets Marshal.GetLastWin32Error report the cause after a False return.
    ''' On success, hPrinter receives the handle; passing IntPtr.Zero for pDefault requests default
    ''' access.
    ''' </summary>
    <DllImport("winspool.drv", _
               EntryPoint:="OpenPrinterW", _
               ExactSpelling:=True, _
               CharSet:=CharSet.Auto, _
               SetLastError:=True, _
               CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function OpenPrinter(ByVal pPrinterName As String, _
          ByRef hPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Releases a handle obtained from OpenPrinter; each successful open needs exactly one close,
    ''' or the spooler handle stays allocated.
    ''' </summary>
    <DllImport("winspool.drv", _
        EntryPoint:="ClosePrinter", _
        ExactSpelling:=True, _
        CharSet:=CharSet.Auto, _
        SetLastError:=True, _
        CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Uses the Win32 two-call pattern: first call with cbBuf 0 so pcbNeeded returns the required
    ''' size, then allocate that many unmanaged bytes and call again. dwLevel selects which
    ''' PRINTER_INFO structure is laid out in the buffer.
    ''' </summary>
    <DllImport("winspool.drv", _
        EntryPoint:="GetPrinterW", _
        ExactSpelling:=True, _
        CharSet:=CharSet.Auto, _
        SetLastError:=True, _
        CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function GetPrinter(ByVal hPrinter As IntPtr, _
        ByVal dwLevel As Int32, ByVal pPrinter As IntPtr, _
        ByVal cbBuf As Int32, ByRef pcbNeeded As Int32) _
        As Boolean
    End Function

    ''' <summary>
    ''' Container for non-visual components such as the timer, tooltip and image list, so a single
    ''' Dispose call releases them all.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Managed components are disposed only when disposing is True, because on the finalizer path
    ''' they may already have been collected. The base call always runs, so the window handle is
    ''' released in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Guard is needed because the field stays Nothing until a container is assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents sepearator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' Dock areas that host the toolbars managed by MainUltraToolbarsManager on each edge of the
    ''' form.
    ''' </summary>
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmRTFDocument_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents txtSeitenanzahl As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents panSeitennavigation As System.Windows.Forms.Panel
    Private WithEvents butNavLast As Infragistics.Win.Misc.UltraButton
    Private WithEvents butNavNext As Infragistics.Win.Misc.UltraButton
    Private WithEvents butNavPrev As Infragistics.Win.Misc.UltraButton
    Private WithEvents butNavFirst As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents panZoom As System.Windows.Forms.Panel
    Private WithEvents butZoomMinus As Infragistics.Win.Misc.UltraButton
    Private WithEvents butZoomPlus As Infragistics.Win.Misc.UltraButton
    Private WithEvents txtZoomProzent As Infragistics.Win.UltraWinEditors.UltraTextEditor
    ''' <summary>
    ''' Page view, document and bookmark view come from PDFView4NET; WithEvents lets their events be
    ''' handled with Handles clauses in this class.
    ''' </summary>
    Private WithEvents pdfPageView As O2S.Components.PDFView4NET.PDFPageView
    Private WithEvents pdfDocument As O2S.Components.PDFView4NET.PDFDocument
    Private WithEvents pdfBookmarksView As O2S.Components.PDFView4NET.PDFBookmarksView
    Friend WithEvents panKommentar As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents splitKommentar As Infragistics.Win.Misc.UltraSplitter
    Friend WithEvents splitLeft As Infragistics.Win.Misc.UltraSplitter
    Friend WithEvents butKommentarBearbeiten As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butKommentarLoeschen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtKommentar As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtKommentarDatum As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butKommentareDrucken As Infragistics.Win.Misc.UltraButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' without Invoke.
    ''' </summary>
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents panPDFViewBack As System.Windows.Forms.Panel
    Friend WithEvents tvWoerterbuch As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panMainTopSearch As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents txtSearch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblDokuTitel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents tabPDFGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabSuchen As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabInhalt As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabWoerterbuch As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panBottom As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents txtSuchen As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panDokument As System.Windows.Forms.Panel
    Friend WithEvents txtThema As System.Windows.Forms.TextBox
    Friend WithEvents lblThema As System.Windows.Forms.Label
    Friend WithEvents txtVerfasser As System.Windows.Forms.TextBox
    Friend WithEvents lblVerfasser As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents tvVolltext As Infragistics.Win.UltraWinTree.UltraTree

End Class

' Declares part of a Windows Forms main form: the designer-managed component container and how it
' is disposed, the toolbar dock areas, tab controls, calendar combo, buttons, labels and panels
' the form holds, and private fields for flags, counters, a string, a splash form, a style library
' and a tree node. The controls are Friend WithEvents fields, so any handler in this class
' declared with Handles attaches automatically whenever a control is assigned to its field. The
' private fields keep state on the form instance between calls and start at their default values.
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Annotations
Imports O2S.Components.PDF4NET.Graphics
Imports C1.Win.C1Report
Imports System.IO.Compression
Imports Infragistics.Win
Imports Infragistics.Win.AppStyling
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports C1.C1Report
Imports System.Management

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form
#Region " Vom Windows Form Designer generierter Code "

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The debugger steps over this method instead of entering it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, where disposing is True, and
        ' not during finalization, when other managed objects may already be gone.
        If disposing Then
            ' The field has no initializer, so it stays Nothing until it is assigned, and this
            ' check keeps disposal from failing in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form always gets to release its own resources, whichever path led here.
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents panBackLeft As System.Windows.Forms.Panel
    Friend WithEvents tabUpdateStichtag As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dtpStichtag As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
    Friend WithEvents cmbIDProduktgruppe As System.Windows.Forms.ComboBox
    Friend WithEvents butSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblUpdatedatum As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butUpdate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panListBack As System.Windows.Forms.Panel
    Friend WithEvents panListeTop As System.Windows.Forms.Panel
    Friend WithEvents tabDokumente As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblDokumenteAnzahl As System.Windows.Forms.Label
    Friend WithEvents panListeLeft As System.Windows.Forms.Panel
    Friend WithEvents butListe As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panSuchbegriffeTop As System.Windows.Forms.Panel
    Friend WithEvents panSuchbegriffeTopLeft As System.Windows.Forms.Panel
#End Region
  
#Region " Deklarationen "

    ''' <summary>
    ''' Boolean flags start as False and the Long counters as 0 until code sets them.
    ''' </summary>
    Private bolDatenlesenNochmals As Boolean
    Private bolSucheGeaendert As Boolean
    Private bolArchiviert As Boolean
    Private strAlterWert As String '30.10.07
    Private aktFRMSplash As frmSplash
    Private _appStylingLibrary As Infragistics.Win.AppStyling.Runtime.ApplicationStyleLibrary
    Private intAnzahl As Long
    Private strGroupe As String
    Private bolHeadclick As Boolean
    Private intPanListeHeightMax As Long
    Private intGefunden As Long
    ''' <summary>
    ''' Holds Nothing until a tree node is assigned to it.
    ''' </summary>
    Private tvNodeSuchbegriff As UltraTreeNode
#End Region

End Class

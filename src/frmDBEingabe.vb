' Declares one part of a Windows Forms form: a Dispose override, the form's controls, and fields
' that hold state for the rest of the class. The controls are standard labels, text boxes, check
' boxes and panels plus Infragistics buttons, tab controls, an option set and a toolbars manager
' with four dock areas. Dispose releases the designer's component container before handing off to
' the base form. The public fields can be read and set from outside the form; the Dim fields are
' private to it, and every one starts at its type's default value.
#Region "Imports"
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb

#End Region

Partial Public Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True, which is the path taken by an
        ' explicit Dispose call. During finalization other managed objects may already be
        ' collected, so they are left alone.
        If disposing Then
            ' The container stays Nothing when the form never created one, so this check keeps
            ' Dispose from raising a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever disposing is, so the form's own window handle and child
        ' controls are always released. If it were skipped, the form would leak those resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event procedures to these fields. Assigning a different
    ''' control to a field moves those bindings to the new control. Friend gives the rest of the
    ''' assembly access to each control.
    ''' </summary>
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents txtLizenzkey As System.Windows.Forms.TextBox
    Friend WithEvents lblLizenzkey As System.Windows.Forms.Label
    Friend WithEvents txtRegistrierung As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistrierung As System.Windows.Forms.Label
    Friend WithEvents txtFreischaltung As System.Windows.Forms.TextBox
    Friend WithEvents lblFreischaltung As System.Windows.Forms.Label
    Friend WithEvents txtIDMachine As System.Windows.Forms.TextBox
    Friend WithEvents lblRechnerID As System.Windows.Forms.Label
    ''' <summary>
    ''' The nested tab controls each need a shared-controls page alongside their own tab page
    ''' controls, as UltraTabControl does.
    ''' </summary>
    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabGesamtLizenz As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butClipboardLizenz As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butManuelleAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAutomatischeAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butBeenden As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butPfadOfflineSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkOffline As System.Windows.Forms.CheckBox
    Friend WithEvents lblExtern As System.Windows.Forms.Label
    Friend WithEvents txtPfadOffline As System.Windows.Forms.TextBox
    Friend WithEvents lblBezeichnung As System.Windows.Forms.Label
    Friend WithEvents lblSchreibrechte As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' UltraOptionSet presents a group of mutually exclusive choices as a single editor with one
    ''' selected value.
    ''' </summary>
    Friend WithEvents optDatenort As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents butProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butSchreiben As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtLastDBPfad As System.Windows.Forms.TextBox
    Friend WithEvents butPfadSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butPfadServerSuchen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents panEinzelplatz As System.Windows.Forms.Panel
    Friend WithEvents panServer As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPfad As System.Windows.Forms.TextBox
    Friend WithEvents txtPfadServer As System.Windows.Forms.TextBox
    Friend WithEvents butLizenzLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tabLizenz As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabLinzenzAboLizenz As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabLizenzEinzelLizenz As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butAppLizenzLeeren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAppName As System.Windows.Forms.TextBox
    Friend WithEvents butAppProxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAppAutomatischeAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAppLizenzkey As System.Windows.Forms.TextBox
    Friend WithEvents butAppAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butAppManuelleAktivierung As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butAppClipboardLizenz As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAppFreischaltung As System.Windows.Forms.TextBox
    Friend WithEvents txtAppRegistrierung As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAppIDMachine As System.Windows.Forms.TextBox
    Friend WithEvents txtAppOrt As System.Windows.Forms.TextBox
    Friend WithEvents panEinzelplatzTop As System.Windows.Forms.Panel
    Friend WithEvents butStandardpfad As Infragistics.Win.Misc.UltraButton
    Friend WithEvents frmDBEingabe_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblLizenzAktivierung As System.Windows.Forms.Label
    ''' <summary>
    ''' The four UltraToolbarsDockArea fields are the edges of the form where the toolbars manager
    ''' can dock toolbars.
    ''' </summary>
    Friend WithEvents MainUltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _MainForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents butAboLizenzdatenAbfragen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butEinzelLizenzdatenAbfragen As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lbltxtPfadOffline As System.Windows.Forms.Label

#Region "Variablen"

    ''' <summary>
    ''' bolStart is public, so code outside the form can set it, for example before the form is
    ''' shown. Like every Boolean field here, it starts as False.
    ''' </summary>
    Public bolStart As Boolean
    ''' <summary>
    ''' aktGeaendert and aktLizenzPur are Nothing until something assigns them. Code that reads
    ''' their members must run after that assignment.
    ''' </summary>
    Public aktGeaendert As clsGeaendert
    Public aktLizenzPur As clsLizenzPur
    ''' <summary>
    ''' A Dim at class level is Private, so these flags and values are visible only inside
    ''' frmDBEingabe.
    ''' </summary>
    Dim bolAufbau As Boolean
    Dim bolFirstTime As Boolean
    Dim bolWeiter As Boolean
    ''' <summary>
    ''' The DataSet and DataTable fields begin as Nothing. Each one must be created or filled before
    ''' its rows are read.
    ''' </summary>
    Dim dsDatenbanken As DataSet
    Dim dtDBPfade As DataTable
    ''' <summary>
    ''' This field's type is a member nested in modGetSetRegistry and is used as it stands.
    ''' </summary>
    Dim aktDBPfadeDetail As modGetSetRegistry.DBPfadeDetail
    Dim strDatenbank As String
    Dim bolGesperrt As Boolean
    Dim bolHeadclick As Boolean
    Dim strOrg As String
    Dim strIDLizenzen As String
    Dim strIDAppLizenzen As String
    Dim dtLocalLizenzen As DataTable
    Dim dtLocalAppLizenzen As DataTable
    ''' <summary>
    ''' A Short holds values from -32768 to 32767 and starts at 0.
    ''' </summary>
    Dim intArt As Short
    ''' <summary>
    ''' These two strings start as Nothing rather than an empty string, so comparing them with =
    ''' treats Nothing and an empty string as equal.
    ''' </summary>
    Dim strAlterWertTxtPfad As String
    Dim strAlterWertTxtPfadServer As String

#End Region
End Class

''' <summary>
''' Options dialog that shows three startup flags from the user settings and two PDF display options
''' from DocSettings.xml under the common application data folder, and writes both back on save. On
''' Load, DropDownFill binds the display-mode list before Datenlesen sets values, so the combo's
''' Value can match a bound code. bolAufbau is raised around that sequence so the change handlers
''' ignore programmatic updates. User edits turn the control's text red and enable butSchreiben.
''' Saving goes through Datenschreiben, and the form closes only when it reports success.
''' </summary>
Public Class frmOPTPDFKonfiguration
    Private intArt As Integer

    ''' <summary>
    ''' True only while Load fills the controls; the CheckedChanged and ValueChanged handlers test
    ''' it to skip the red marking and button enabling.
    ''' </summary>
    Dim bolAufbau As Boolean

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon
    End Sub

#Region "Daten"

    Private Sub Datenlesen()

        ' An ArgumentException is swallowed silently and any other exception only shows its type
        ' name, so controls set before the failure keep their values.
        Try

            'Dokumente beim Start laden
            If Not IsNothing(My.Settings.bolDokumenteStartLaden) Then
                chkDokumenteStartLaden.Checked = My.Settings.bolDokumenteStartLaden
            Else
                chkDokumenteStartLaden.Checked = False
            End If
            'PanListBack laden
            If Not IsNothing(My.Settings.bolPanListBackLaden) Then
                chkPanListBackLaden.Checked = My.Settings.bolPanListBackLaden
            Else
                chkPanListBackLaden.Checked = False
            End If
            'FormInhalt laden
            If Not IsNothing(My.Settings.bolFormInhaltLaden) Then
                chkFormInhaltLaden.Checked = My.Settings.bolFormInhaltLaden
            Else
                chkFormInhaltLaden.Checked = False
            End If

            Dim PDFSettingsMgr As PDFSettingsManager = New PDFSettingsManager
            With PDFSettingsMgr
                Dim specialPath As String = .GetSpecialFolder("CommonApplicationData")
                Dim strFilename As String = specialPath & "\SeltaTia\DocSettings.xml"

                ' Defaults are set before the folder and file checks, so a missing file leaves
                ' prerendering off and display mode 2, which is "Eine Spalte fortlaufend".
                chkSYSPDFPrerenderDocumentPages.Checked = False
                cmbSYSPDFDisplayMode.Value = 2

                ' Dir with the Directory attribute returns an empty string when the folder does
                ' not exist.
                If Not Dir(specialPath & "\SeltaTia", FileAttribute.Directory) = "" Then
                    If System.IO.File.Exists(strFilename) Then

                        'Dokumentsettings.xml lesen
                        Dim PDFSettings As New PDFSettings
                        PDFSettings = PDFSettingsMgr.Load(strFilename)

                        chkSYSPDFPrerenderDocumentPages.Checked = PDFSettings.PDFParameter.PrerenderDocumentPages
                        cmbSYSPDFDisplayMode.Value = PDFSettings.PDFParameter.DisplayMode

                    End If
                End If
                'PanListBack wieder in richtiger Form darstellen
                If chkPanListBackLaden.Checked <> True Then
                    aktfrmHaupt.ShowPanListBack(False)
                End If
            End With

        Catch ex As System.ArgumentException

        Catch ex As System.Exception
            MsgBox(ex.GetType.ToString())
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Value holds the numeric code 1 to 3 and the text is the label. Sorting by label orders the
    ''' list "Eine Spalte fortlaufend", "Einzelne Seite", "Zwei Spalten fortlaufend", not by code.
    ''' </summary>
    Public Sub DropDownFill()

        Dim ds As New DataSet
        ds.Tables.Add("tabDisplayMode")
        ds.Tables("tabDisplayMode").Columns.Add("intDisplayMode", Type.GetType("System.Int64"))
        ds.Tables("tabDisplayMode").Columns.Add("strDisplayMode", Type.GetType("System.String"))

        Dim r As DataRow

        ' The row is added to the table first, and BeginEdit/EndEdit group the two field
        ' assignments.
        r = ds.Tables("tabDisplayMode").NewRow()
        ds.Tables("tabDisplayMode").Rows.Add(r)
        r.BeginEdit()
        r.Item("intDisplayMode") = 1
        r.Item("strDisplayMode") = "Einzelne Seite"
        r.EndEdit()

        r = ds.Tables("tabDisplayMode").NewRow()
        ds.Tables("tabDisplayMode").Rows.Add(r)
        r.BeginEdit()
        r.Item("intDisplayMode") = 2
        r.Item("strDisplayMode") = "Eine Spalte fortlaufend"
        r.EndEdit()

        r = ds.Tables("tabDisplayMode").NewRow()
        ds.Tables("tabDisplayMode").Rows.Add(r)
        r.BeginEdit()
        r.Item("intDisplayMode") = 3
        r.Item("strDisplayMode") = "Zwei Spalten fortlaufend"
        r.EndEdit()

        Dim dvDisplayMode As DataView
        dvDisplayMode = ds.Tables("tabDisplayMode").DefaultView
        dvDisplayMode.Sort = "strDisplayMode"

        cmbSYSPDFDisplayMode.Items.Clear()
        cmbSYSPDFDisplayMode.DataSource = dvDisplayMode
        cmbSYSPDFDisplayMode.DisplayMember = "strDisplayMode"
        cmbSYSPDFDisplayMode.ValueMember = "intDisplayMode"

    End Sub

    ''' <summary>
    ''' Returns True only after both My.Settings.Save and the XML save complete. Because the user
    ''' settings are saved first, a failure while writing the XML still leaves the three flags
    ''' persisted, and the exception type is shown.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Datenschreiben = False

        Try
            My.Settings.bolDokumenteStartLaden = chkDokumenteStartLaden.Checked
            My.Settings.bolPanListBackLaden = chkPanListBackLaden.Checked
            My.Settings.bolFormInhaltLaden = chkFormInhaltLaden.Checked
            My.Settings.Save()

            'PDF/A Einstellungen uebernehmen
            Dim PDFSettingsMgr As PDFSettingsManager = New PDFSettingsManager
            With PDFSettingsMgr

                Dim specialPath As String = .GetSpecialFolder("CommonApplicationData")
                Dim strFilename As String = specialPath & "\SeltaTia\DocSettings.xml"

                ' Creates the folder when missing so the later Save has a place to write the file.
                If Dir(specialPath & "\SeltaTia", FileAttribute.Directory) = "" Then
                    MkDir(specialPath & "\SeltaTia")
                End If

                Dim PDFSettings As New PDFSettings

                ' Loading an existing file first means any PDFSettings content not set below is
                ' written back unchanged; otherwise a new PDFSettings is saved.
                If System.IO.File.Exists(strFilename) Then
                    PDFSettings = PDFSettingsMgr.Load(strFilename)
                End If

                strSYSPDFPrerenderDocumentPages = chkSYSPDFPrerenderDocumentPages.Checked
                ' Takes the bound code of the selected entry, e.g. "Zwei Spalten fortlaufend"
                ' gives 3.
                strSYSPDFDisplayMode = CShort(cmbSYSPDFDisplayMode.Value)

                ' These three options have no control on this form and are written with the same
                ' fixed values on every save.
                strSYSPDFDelayedLoadForFileAttachments = True
                strSYSPDFIncrementalLoad = False
                strSYSPDFCacheRenderedPages = True

                PDFSettings.PDFParameter.PrerenderDocumentPages = strSYSPDFPrerenderDocumentPages
                PDFSettings.PDFParameter.DisplayMode = strSYSPDFDisplayMode
                PDFSettings.PDFParameter.DelayedLoadForFileAttachments = strSYSPDFDelayedLoadForFileAttachments
                PDFSettings.PDFParameter.IncrementalLoad = strSYSPDFIncrementalLoad
                PDFSettings.PDFParameter.CacheRenderedPages = strSYSPDFCacheRenderedPages

                PDFSettingsMgr.Save(PDFSettings, strFilename)

                Datenschreiben = True
            End With

        Catch ex As System.Exception
            MsgBox(ex.GetType.ToString())
        Finally
        End Try

    End Function

#End Region

#Region "Formdaten"

    ''' <summary>
    ''' DropDownFill must run before Datenlesen, otherwise setting cmbSYSPDFDisplayMode.Value would
    ''' have no bound item to match.
    ''' </summary>
    Private Sub frmOPTPDFKonfiguration_Load(sender As Object, e As EventArgs) Handles Me.Load

        bolAufbau = True
        DropDownFill()
        Datenlesen()
        bolAufbau = False

    End Sub

#End Region

#Region "Buttons Controls"

    Private Sub butSchreiben_Click(sender As Object, e As EventArgs) Handles butSchreiben.Click
        ' A failed save keeps the form open so the user's edits are not lost.
        If Datenschreiben() Then
            Close()
        End If
    End Sub

    Private Sub butBeenden_Click(sender As Object, e As EventArgs) Handles butBeenden.Click
        Close()
    End Sub

#End Region

#Region "Check und Cmb Controls"

    ''' <summary>
    ''' Shared handler for all four checkboxes. Appearance is reached late-bound on sender, so each
    ''' wired control must expose Appearance.ForeColor.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkSYSPDFPrerenderDocumentPages.CheckedChanged, _
                                                                             chkPanListBackLaden.CheckedChanged, _
                                                                             chkFormInhaltLaden.CheckedChanged, _
                                                                             chkDokumenteStartLaden.CheckedChanged
        If Not bolAufbau Then
            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Same marking as for the checkboxes, applied when the display mode selection changes after
    ''' loading.
    ''' </summary>
    Private Sub cmbSYSPDFSmoothingMode_ValueChanged(sender As Object, e As EventArgs) Handles cmbSYSPDFDisplayMode.ValueChanged
        If Not bolAufbau Then
            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If
    End Sub

#End Region

End Class

' Collects a problem report from the user and sends it to a web service. On load, the category
' combo is bound to five fixed entries while bolAufbau is True, so the change handlers of the text
' fields, checkboxes and combo skip CheckSchreibenEnabled during setup. After that, each edit
' reruns CheckSchreibenEnabled, which enables butSchreiben only when a category, a title and a
' detail text are present. Clicking that button calls Datenschreiben, which packs client
' information and the form values into an encrypted name/value table and passes it to
' MISALORService.AppProblemMeldung. The form then closes unless an exception occurred.
Partial Public Class frmProblemmeldung

    ''' <summary>
    ''' Sent to the service, after encryption, as the value of the IDDokument entry of the report.
    ''' </summary>
    Public strIDDokument As String


    Private intArt As Integer

    ''' <summary>
    ''' True only while frmProblemmeldung_Load runs DropDownFill; the change handlers test it so
    ''' that binding the combo does not trigger the button check.
    ''' </summary>
    Private bolAufbau As Boolean


    ''' <summary>
    ''' Builds an in-memory table of the five problem categories (IDs 1 to 5) and binds the combo to
    ''' its default view. Bezeichnung is shown, and IDAppProblemart is the value that Datenschreiben
    ''' and CheckSchreibenEnabled later read.
    ''' </summary>
    Public Sub DropDownFill()
        ' Füllt die Dropdowns mit den Werten.

        Dim dsData As New DataSet
        Dim drTemp As DataRow
        Dim dvDefault As DataView

        dsData.Tables.Add("vgAppProblemart")
        dsData.Tables("vgAppProblemart").Columns.Add("IDAppProblemart", System.Type.GetType("System.Int64"))
        dsData.Tables("vgAppProblemart").Columns.Add("Bezeichnung", System.Type.GetType("System.String"))

        drTemp = dsData.Tables("vgAppProblemart").NewRow
        ' Each row is added to the table before its fields are set; EndEdit then commits the
        ' values.
        dsData.Tables("vgAppProblemart").Rows.Add(drTemp)
        drTemp.BeginEdit()
        drTemp.Item("IDAppProblemart") = 1
        drTemp.Item("Bezeichnung") = "Software"
        drTemp.EndEdit()

        drTemp = dsData.Tables("vgAppProblemart").NewRow
        dsData.Tables("vgAppProblemart").Rows.Add(drTemp)
        drTemp.BeginEdit()
        drTemp.Item("IDAppProblemart") = 2
        drTemp.Item("Bezeichnung") = "Dokument - Anzeige"
        drTemp.EndEdit()

        drTemp = dsData.Tables("vgAppProblemart").NewRow
        dsData.Tables("vgAppProblemart").Rows.Add(drTemp)
        drTemp.BeginEdit()
        drTemp.Item("IDAppProblemart") = 3
        drTemp.Item("Bezeichnung") = "Dokument - Druck"
        drTemp.EndEdit()

        drTemp = dsData.Tables("vgAppProblemart").NewRow
        dsData.Tables("vgAppProblemart").Rows.Add(drTemp)
        drTemp.BeginEdit()
        drTemp.Item("IDAppProblemart") = 4
        drTemp.Item("Bezeichnung") = "Dokument - Fachlicher Inhalt"
        drTemp.EndEdit()

        drTemp = dsData.Tables("vgAppProblemart").NewRow
        dsData.Tables("vgAppProblemart").Rows.Add(drTemp)
        drTemp.BeginEdit()
        drTemp.Item("IDAppProblemart") = 5
        drTemp.Item("Bezeichnung") = "Updatefunktion"
        drTemp.EndEdit()

        'Die Dataview abholen
        dvDefault = dsData.Tables("vgAppProblemart").DefaultView
        ' Sorting by the numeric ID keeps the list in the order 1 to 5 regardless of the order in
        ' which rows were added.
        dvDefault.Sort = "IDAppProblemart"

        ' Existing items are removed before the view becomes the DataSource.
        cmbIDAppProblemart.Items.Clear()
        cmbIDAppProblemart.DataSource = dvDefault
        cmbIDAppProblemart.DisplayMember = "Bezeichnung"
        cmbIDAppProblemart.ValueMember = "IDAppProblemart"

    End Sub

    ''' <summary>
    ''' Returns True when building and sending the report raised no exception, even if the service
    ''' reports failure. Because butSchreiben_Click closes the form on True, the form closes after
    ''' either the success or the error message box and stays open only after an exception.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        ' Sendet die Problemmeldung an den Webservice.

        Dim bolReturn As Boolean = False
        Dim srv As MISALORService
        Dim strResult As String

        Cursor = Cursors.WaitCursor

        srv = New MISALORService

        strResult = ""

        Try
            Dim ds As DataSet
            Dim dr As DataRow

            ' The report is a two-column table in which each row holds a field name in Name and
            ' its value in Inhalt, both passed through strClientInfoEncrypt.
            ds = New DataSet
            ds.Tables.Add("Problemmeldung")
            ds.Tables("Problemmeldung").Columns.Add("Name", System.Type.GetType("System.String"))
            ds.Tables("Problemmeldung").Columns.Add("Inhalt", System.Type.GetType("System.String"))

            ' The table is passed to MakeOperatingSystemInformation before any form value is
            ' added, so any rows it adds come first.
            modClientInfo.MakeOperatingSystemInformation(ds.Tables("Problemmeldung"))

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("IDAppProblemart")
            ' Value is the selected IDAppProblemart from the bound view, for example 3 when
            ' Dokument - Druck is chosen.
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(cmbIDAppProblemart.Value)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("IDDokument")
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(strIDDokument)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("ErstelltAm")
            ' Time of sending, formatted by Now.ToString under the current culture.
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(Now.ToString)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("ProblemTitel")
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(txtProblemTitel.Text)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("ProblemDetail")
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(txtProblemDetail.Text)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("Ansprechpartner")
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(txtAnsprechpartner.Text)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("AnsprechpartnerEmail")
            dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt(txtAnsprechpartnerEmail.Text)
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("Kontaktaufnahme")
            ' Checkbox states are sent as the text JA or NEIN rather than as a boolean.
            If chkKontaktaufnahme.Checked = True Then
                dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt("JA")
            Else
                dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt("NEIN")
            End If
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            dr = ds.Tables("Problemmeldung").NewRow
            dr.BeginEdit()
            dr.Item("Name") = modCryptString.strClientInfoEncrypt("Rueckmeldung")
            If chkRueckmeldung.Checked = True Then
                dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt("JA")
            Else
                dr.Item("Inhalt") = modCryptString.strClientInfoEncrypt("NEIN")
            End If
            dr.EndEdit()
            ds.Tables("Problemmeldung").Rows.Add(dr)

            ' The six global values identify the client installation to the service; only the
            ' bolInOrdnung flag of the result decides which message is shown.
            If srv.AppProblemMeldung(modGlobals.strSYSKunde, modGlobals.strSYSOrt, modGlobals.strSYSMachineID, modGlobals.strSYSLizenzkey, modGlobals.strSYSRegistrierkey, modGlobals.strSYSFreischaltkey, ds).bolInOrdnung = True Then
                MessageBox.Show("Ihre Problemmeldung wurde erfolgreich übertragen! ", "MISALOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("Es ist ein Fehler aufgetreten. ", "MISALOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
            ds.Dispose()

            ' Reached after either message box, so a failure reported by the service still counts
            ' as done here.
            bolReturn = True

        Catch ex As Exception
            MessageBox.Show("Es ist ein Fehler aufgetreten: " & vbNewLine & vbNewLine & ex.Message, "MISALOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Disposes the service proxy whether the call succeeded or threw.
            srv.Dispose()
        End Try

        ' Because the Catch handles every exception, execution always reaches this reset of the
        ' wait cursor.
        Cursor = Cursors.Default

        Datenschreiben = bolReturn

    End Function

    Private Sub frmProblemmeldung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Set around DropDownFill so that ValueChanged events raised while binding the combo do
        ' not run CheckSchreibenEnabled.
        bolAufbau = True

        DropDownFill()

        bolAufbau = False

    End Sub

    Private Sub butSchreiben_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butSchreiben.Click
        'Diese Routine schreibt den aktuellen Datensatz

        If Datenschreiben() = True Then
            ' The form stays open when Datenschreiben returns False, which happens only after an
            ' exception, so the user can try again.
            Me.Close()
        End If

    End Sub

    Private Sub butBeenden_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butBeenden.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' All four text fields share this handler; the contact fields are not mandatory but still
    ''' trigger the recheck.
    ''' </summary>
    Private Sub txt_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProblemDetail.ValueChanged, txtProblemTitel.ValueChanged, txtAnsprechpartnerEmail.ValueChanged, txtAnsprechpartner.ValueChanged
        'Bei einer Änderung in einem Textfeld wird die Methode aufgerufen, um den Status des Schreiben-Buttons zu prüfen. 
        If bolAufbau = False Then CheckSchreibenEnabled()
    End Sub

    ''' <summary>
    ''' The checkboxes do not change the outcome of CheckSchreibenEnabled; the call only refreshes
    ''' the button state.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKontaktaufnahme.CheckedChanged, chkRueckmeldung.CheckedChanged
        'Bei einer Änderung in einem Checkbox wird die Methode aufgerufen, um den Status des Schreiben-Buttons zu prüfen. 
        If bolAufbau = False Then CheckSchreibenEnabled()
    End Sub

    Private Sub cmbIDAppProblemart_ItemNotInList(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles cmbIDAppProblemart.ItemNotInList
        ' Stellt einen Leereintrag zur Verfügung

        If e.InvalidText = Nothing Or e.InvalidText.Length = 0 Then
            ' With empty text, setting RetainFocus to False lets the user leave the combo instead
            ' of being held there.
            e.RetainFocus = False
        End If

    End Sub

    Private Sub cmb_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbIDAppProblemart.ValueChanged
        'Bei einer Änderung in einem Dropdown wird die Methode aufgerufen, um den Status des Schreiben-Buttons zu prüfen. 
        If bolAufbau = False Then CheckSchreibenEnabled()
    End Sub

    ''' <summary>
    ''' Enables butSchreiben only when all three checks pass. For example, a title and a detail with
    ''' no selected category (Value is DBNull) leave the button disabled. Contact fields and
    ''' checkboxes are optional.
    ''' </summary>
    Private Sub CheckSchreibenEnabled()
        'Eine Formularfunktion, die prüft, ob alle Pflichtfelder gefüllt sind und gegebenenfalls den Schreiben-Button aktiviert oder deaktiviert

        Dim bolReturn As Boolean = True 'Wird weiter unten auf False gesetzt, falls Pflichtfelder leer

        If IsDBNull(cmbIDAppProblemart.Value) = True Then bolReturn = False
        If txtProblemTitel.Text = "" Then bolReturn = False
        If txtProblemDetail.Text = "" Then bolReturn = False

        If bolReturn = True Then
            butSchreiben.Enabled = True
        Else
            butSchreiben.Enabled = False
        End If

    End Sub

End Class

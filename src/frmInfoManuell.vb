''' <summary>
''' Shows the data for a manual activation (strAktivierungsdaten, set before ShowDialog) in a
''' read-only text box, so they can be read, selected and copied; closed with OK.
''' </summary>
Public Class frmInfoManuell
    Inherits System.Windows.Forms.Form

    Public strAktivierungsdaten As String = ""

    Private txtAktivierungsdaten As New TextBox
    Private butOK As New Button

    Public Sub New()
        MyBase.New()

        Me.Name = "frmInfoManuell"
        Me.Text = "Manuelle Aktivierung"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(480, 220)

        txtAktivierungsdaten.Multiline = True
        txtAktivierungsdaten.ReadOnly = True
        txtAktivierungsdaten.ScrollBars = ScrollBars.Vertical
        txtAktivierungsdaten.Location = New Point(12, 12)
        txtAktivierungsdaten.Size = New Size(456, 160)

        butOK.Text = "OK"
        butOK.Location = New Point(393, 185)
        butOK.DialogResult = DialogResult.OK

        Me.Controls.Add(txtAktivierungsdaten)
        Me.Controls.Add(butOK)
        Me.AcceptButton = butOK
        Me.CancelButton = butOK
    End Sub

    Private Sub frmInfoManuell_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtAktivierungsdaten.Text = strAktivierungsdaten
    End Sub

End Class

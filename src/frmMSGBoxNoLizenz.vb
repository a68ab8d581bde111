Imports Microsoft.Win32

Public Class frmMSGBoxNoLizenz

    'Für die Message Box Lizenz um die ProduktID zu speichern, die an den Hersteller senden werden kann
    Public strIDProdukt As String
    Public strIDArtikel As String

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.Close()
    End Sub

    Private Sub lnkEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmail.LinkClicked
        ' Hands the mailto request to the default mail program; this notice stays open afterwards.
        System.Diagnostics.Process.Start("mailto:reader@shop.example?subject=MISALOR Reader Lizenzanfrage")
    End Sub


    Private Sub lnkShop_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShop.LinkClicked
        ' This address repeats lnkShop's text, so change both together. The notice closes once the
        ' browser is started.
        Dim target As String = "http://www.shop.example"
        System.Diagnostics.Process.Start(target)
        Me.Close()
    End Sub
End Class

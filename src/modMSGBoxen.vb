''' <summary>
''' Shows frmMSGBoxNoLizenz modally over the passed form. One variant puts a message into its label
''' and keeps the dialog on top; the other hands product and article IDs to the form instead.
''' </summary>
Module modMSGBoxen

    Public Sub ShowMSGBoxNoLizenz(ByVal strMeldung As String, ByRef aktForm As Form)
        Dim frmMSGBoxNoLizenz As New frmMSGBoxNoLizenz
        frmMSGBoxNoLizenz.TopMost = True

        frmMSGBoxNoLizenz.lblNachrichten.Text = strMeldung
        frmMSGBoxNoLizenz.lblNachrichten.Refresh()
        frmMSGBoxNoLizenz.ShowDialog(aktForm)
    End Sub
    Public Sub ShowMSGBoxKeineLizenz(ByRef aktForm As Form, ByVal strIDProdukt As String, ByVal strIDArtikel As String)
        Dim frmMSGBoxNoLizenz As New frmMSGBoxNoLizenz
        frmMSGBoxNoLizenz.strIDArtikel = strIDArtikel
        frmMSGBoxNoLizenz.strIDProdukt = strIDProdukt

        frmMSGBoxNoLizenz.ShowDialog(aktForm)
    End Sub

End Module

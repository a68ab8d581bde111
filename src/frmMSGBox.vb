Public Class frmMSGBox

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' The "don't show again" choice reaches the shared flag only through OK.
        bolNotShowTextMessage = chkErinnerung.Checked
        Me.Close()
    End Sub

End Class

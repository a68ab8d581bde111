''' <summary>
''' The info dialog (Hilfe - Info): program name and version, closed with OK.
''' </summary>
Public Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label's 296 width fits inside the 320 client width with 12 pixels left on each side.
    ''' </summary>
    Private lblInfo As New Label
    Private butOK As New Button

    Public Sub New()
        MyBase.New()

        Me.Name = "frmInfo"
        Me.Text = "Info"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(320, 130)

        lblInfo.Location = New Point(12, 12)
        lblInfo.Size = New Size(296, 70)
        ' The version text comes from strSYSSeltaTiaVersion, so a change in the version shows here
        ' without any edit to this form.
        lblInfo.Text = "MISALOR Reader" & vbNewLine & "Version " & strSYSSeltaTiaVersion

        butOK.Text = "OK"
        butOK.Location = New Point(233, 95)
        butOK.DialogResult = DialogResult.OK

        Me.Controls.Add(lblInfo)
        Me.Controls.Add(butOK)
        ' Enter (AcceptButton) and Esc (CancelButton) both act as OK, so either key closes the
        ' dialog.
        Me.AcceptButton = butOK
        Me.CancelButton = butOK
    End Sub

End Class

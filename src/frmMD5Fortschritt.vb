''' <summary>
''' Borderless, topmost progress screen; the bar fills its Completed and Range placeholders itself.
''' </summary>
Public Class frmMD5Fortschritt

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon
        ' Add any initialization after the InitializeComponent() call.
    End Sub


    Private Sub frmMD5Fortschritt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class

''' <summary>
''' Form whose constructor first builds its designer controls, then sets the window icon from an
''' embedded resource.
''' </summary>
Public Class frmSplash
  Public Sub New()

    InitializeComponent()
    Me.Icon = My.Resources.MISALORIcon
  End Sub

End Class

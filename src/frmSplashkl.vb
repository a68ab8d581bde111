''' <summary>
''' Small topmost splash; picAnimation is Public, so other code can reach it.
''' </summary>
Public Class frmSplashkl

  Public Sub New()

    ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    Me.Icon = My.Resources.MISALORIcon
  End Sub

  Private Sub frmSplashkl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

  End Sub

End Class

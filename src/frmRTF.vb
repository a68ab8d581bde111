''' <summary>
''' Shows RTF text in a form, starting with an empty title and empty text, and opens clicked links
''' in the text.
''' </summary>
Public Class frmRTF

    Public strIDStruktur As String
    Private bolAufbau As Boolean
    Private bolGesperrt As Boolean
    Private bolFirstStart As Boolean

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.MISALORIcon

    End Sub

    Private Sub frmRTF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strTitel As String
        Dim strText As String

        strTitel = ""
        strText = ""

        Me.Text = strTitel
        Me.txtRTF.Rtf = strText

    End Sub

    Private Sub txtRTF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtRTF.LinkClicked
        ' The link text is passed directly to the shell, which opens it with whatever program
        ' handles that kind of link.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

End Class

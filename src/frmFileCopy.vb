Public Class frmFileCopy

    Public strPfad As String
    Public strQuellPfad As String
    Public strMeldung As String
    Public intIDINTProduktgruppe As Long = 0
    Public strDatei As String = ""
    Dim bolAufbau As Boolean

    Dim bolFirsttime As Boolean
    Dim bolSchliessen As Boolean
    Dim bolWeiter As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon
        ' Add any initialization after the InitializeComponent() call.

        AddHandler Me.Activated, AddressOf frmFileCopy_Activated
    End Sub

    Private Sub frmFileCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = " "

        bolAufbau = True

        bolFirsttime = True

        bolAufbau = False
    End Sub

    ''' <summary>
    ''' The import runs once, when the window is first shown: MakeDatenImportCD copies the data that
    ''' waits in strPfad, then the window closes by itself through TimerEnde. A failed import leaves
    ''' its message in strMeldung and the window open for butBeenden.
    ''' </summary>
    Private Sub frmFileCopy_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If bolFirsttime = False Then Exit Sub
        bolFirsttime = False
        Me.Refresh()
        If MakeDatenImportCD(strPfad, Me) Then
            strMeldung = ""
            bolSchliessen = True
            TimerEnde.Start()
        Else
            strMeldung = "Die Daten konnten nicht importiert werden!"
            txtLog.Text = strMeldung
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()

    End Sub

    Private Sub TimerEnde_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEnde.Tick
        ' Stopping first means each Start gives exactly one tick, so the close or continue step
        ' below never runs twice.
        TimerEnde.Stop()
        ' bolSchliessen picks the outcome: close the window, or set bolWeiter so the import can go
        ' on.
        If bolSchliessen Then
            Me.Close()

        Else
            bolWeiter = True

        End If

    End Sub
End Class

Imports Infragistics.Win.Misc

Public Class frmUpdateInfo
    Public aktGeaendert As clsGeaendert

    Public Sub New()

        ' Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.MISALORIcon

    End Sub

    Private Sub frmUpdateInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends the version to the designer text "MISALOR Reader V".
        lblReaderVersion.Text += strSYSSeltaTiaVersion
    End Sub

    Private Sub butJa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butJa.Click

        ' aktGeaendert must be set before either button is clicked; IDHaupt carries the choice.
        aktGeaendert.IDHaupt = "Ja"
        ' A checked box means "do not remind me", so it stores False.
        If chkErinnerung.Checked Then
            RegDatenschreibenUpdateRemember(False)
        Else
            RegDatenschreibenUpdateRemember(True)
        End If

        Me.Close()
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        aktGeaendert.IDHaupt = "Nein"
        If chkErinnerung.Checked Then
            RegDatenschreibenUpdateRemember(False)
        Else
            RegDatenschreibenUpdateRemember(True)
        End If

        Me.Close()
    End Sub
End Class

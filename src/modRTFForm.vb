' Shows an frmRTF window modally for one structure ID, centered on the given parent and left out
' of the taskbar, and disposes it after the user closes it.
Imports Infragistics.Win.UltraWinTree
Imports System.Windows.Forms


Module modRTFForm
    Public Function OpenRTF(ByVal strIDStruktur As String, ByVal parentForm As Form) As Boolean
        Dim AktfrmRTF As New frmRTF
        AktfrmRTF.strIDStruktur = strIDStruktur
        AktfrmRTF.FormBorderStyle = FormBorderStyle.Sizable
        AktfrmRTF.MaximizeBox = True
        AktfrmRTF.MinimizeBox = True
        AktfrmRTF.ShowInTaskbar = False
        AktfrmRTF.ControlBox = True
        AktfrmRTF.StartPosition = FormStartPosition.CenterParent
        AktfrmRTF.ShowDialog(parentForm)
        AktfrmRTF.Dispose()

    End Function

End Module

' Shows a "printing" splash window on its own thread while a print job runs. SplashThreadStarten
' blocks the caller until the window is painted. The thread then polls bolAktPDFGetPrint, which
' must be True before starting and set False to close the window.
Option Explicit On
Option Strict On

Imports System.Threading
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Module modShowSplashPrint

    Dim myThread As Threading.Thread
    Sub OpenSplashSPrintBGW()

        myThread = SplashThreadStarten(AddressOf MakeSplashPDFPrintThread)
    End Sub

    Private Sub MakeSplashPDFPrintThread()
        Dim fSplash As New frmSplashkl
        fSplash.TopMost = True
        fSplash.Show()
        fSplash.lblNachrichten.Text = "Dokument wird gedruckt"
        fSplash.lblNachrichten.Refresh()
        fSplash.lblNachrichten.Text &= vbNewLine & vbNewLine & "Alle Seiten werden vor dem Drucken berechnet." & vbNewLine & "Dies kann, je nach Größe der enthaltenen Grafiken," & vbNewLine & "zu einer Wartezeit führen!"
        fSplash.lblNachrichten.Refresh()
        Application.DoEvents()
        fSplash.Refresh()
        ' Setting the flag here, after painting, releases the waiting caller in
        ' SplashThreadStarten.
        bolSplashGezeigt = True
        Do While bolAktPDFGetPrint
            SplashNachrichtenVerarbeiten()
        Loop

        fSplash.Close()
        myThread.Abort()
        myThread = Nothing


    End Sub
End Module

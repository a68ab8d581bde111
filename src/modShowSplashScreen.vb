Option Explicit On
Option Strict On

Imports System.Threading
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Module modShowSplashScreen
    Dim myThread As Threading.Thread
    Sub OpenSplashScreenBGW()

        myThread = New Thread(AddressOf MakeSplashScreenThread)
        myThread.Start()
    End Sub

    Private Sub MakeSplashScreenThread()
        Dim fSplash As New frmSplashkl
        fSplash.TopMost = True
        fSplash.Show()
        fSplash.lblNachrichten.Text = "Dokument wird geöffnet"
        fSplash.lblNachrichten.Refresh()
        ' With prerendering on, the longer warning is added; otherwise only the single line is
        ' shown, in a larger bold font, vertically centred and left-aligned.
        If strSYSPDFPrerenderDocumentPages = True Then
            fSplash.lblNachrichten.Text &= vbNewLine & vbNewLine & "Alle Seiten des Dokuments werden vor dem Öffnen berechnet." & vbNewLine & "Dies kann, je nach Größe der enthaltenen Grafiken," & vbNewLine & "zu längeren Wartezeit führen!"
            fSplash.lblNachrichten.Refresh()
        Else
            fSplash.lblNachrichten.TextAlign = ContentAlignment.MiddleLeft
            Dim neueSchriftart As New Font("Arial", 14, FontStyle.Bold)
            fSplash.lblNachrichten.Font = neueSchriftart
        End If

        Application.DoEvents()
        fSplash.Refresh()
        ' Same wait as for printing: the window closes only once bolAktPDFGetOpen is False, and
        ' DoEvents keeps it painted meanwhile.
        Do While bolAktPDFGetOpen
            SplashNachrichtenVerarbeiten()
        Loop

        fSplash.Close()
        myThread.Abort()
        myThread = Nothing


    End Sub

    ' Mono's windows are not safe from two threads: the splash threads pump seldom, so the two
    ' threads rarely handle the same window's messages at once, and when they do, the message
    ' that the other thread's window changed under it is dropped here instead of ending the program.
    Friend Sub SplashNachrichtenVerarbeiten()
        Try
            Application.DoEvents()
        Catch ex As NullReferenceException
        Catch ex As InvalidOperationException
        End Try
        Thread.Sleep(50)
    End Sub
End Module

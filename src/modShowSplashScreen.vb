Option Explicit On
Option Strict On

Imports System.Threading
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Module modShowSplashScreen
    Dim myThread As Threading.Thread
    Sub OpenSplashScreenBGW()

        myThread = SplashThreadStarten(AddressOf MakeSplashScreenThread)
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
        SplashGezeigt(fSplash)
        ' Same wait as for printing: the window closes only once bolAktPDFGetOpen is False, and
        ' DoEvents keeps it painted meanwhile.
        Do While bolAktPDFGetOpen
            SplashNachrichtenVerarbeiten()
        Loop

        fSplash.Dispose()
        myThread.Abort()
        myThread = Nothing


    End Sub

    ' Mono's windows and its text drawing (libgdiplus) are not safe from two threads at once. The
    ' caller waits until the splash thread has shown and painted its window; under Mono the splash
    ' thread then only waits, and the main thread's pump takes its window's messages.
    Friend bolSplashGezeigt As Boolean
    Friend Function SplashThreadStarten(ByVal Splash As ThreadStart) As Thread
        bolSplashGezeigt = False
        Dim neuerThread As New Thread(Splash)
        neuerThread.Start()
        Do Until bolSplashGezeigt
            Thread.Sleep(10)
        Loop
        Return neuerThread
    End Function

    ' Under Mono a message box of the main thread is only as high as its owner, so an always-on-top
    ' splash would cover it; there the splash stays above the active window as a window it owns.
    Friend Sub SplashGezeigt(ByVal fSplash As Form)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Dim aktForm As Form = Form.ActiveForm
            If aktForm IsNot fSplash Then fSplash.Owner = aktForm
            fSplash.TopMost = False
        End If
        bolSplashGezeigt = True
    End Sub

    Friend Sub SplashNachrichtenVerarbeiten()
        If Type.GetType("Mono.Runtime") Is Nothing Then Application.DoEvents()
        Thread.Sleep(50)
    End Sub
End Module

Public Class frmMISALORServiceTesten
    Inherits System.Windows.Forms.Form

    Public bolStart As Boolean
    Private bolAufbau As Boolean
    Private bolFirstTime As Boolean = True


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        Me.Icon = My.Resources.Resources.MISALORIcon

        'Create new instance of Infragistics no focus rectangle  
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect()

        'Add no focus rectangle to Infragistic draw filter
        tabGesamt.DrawFilter = gloInfragisticsNoFocusRect

    End Sub

#End Region

    ''' <summary>
    ''' Load only starts the timer, so this runs after Load returns, once the form is up and a tick
    ''' is processed.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick

        ' Runs once. The timer is stopped here, so any later tick does nothing.
        If bolFirstTime Then

            'stop timer
            bolFirstTime = False
            timStart.Stop()
            timStart.Enabled = False

            Me.SuspendLayout()

            ' Errors while showing the tab are swallowed so that ResumeLayout below still runs.
            Try

                tabGesamt.Tabs("Lizenzkey").Visible = True
                tabGesamt.Tabs("Lizenzkey").Enabled = True

                ' Testbox selektieren
                butTab1Abbruch.Select()

                'alle Aktionen beendern
                Application.DoEvents()

            Catch ex As Exception
            End Try

            Me.ResumeLayout()

        End If

    End Sub

    Private Sub frmMISALORServiceTesten_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Bildschirmanzeige starten
        timStart.Enabled = True
        timStart.Start()

    End Sub

    Private Sub frmMISALORServiceTesten_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' Proxy data is reread whenever the dialog closes, however it was closed.
    ''' </summary>
    Private Sub butTab1Proxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Proxy.Click
        'Proxy-Eigenschaften

        'Neues Formular (Systemvariablen) erzeugen
        Dim frmNeu As New frmOPTKonfiguration

        'Eigenschaften übernehmen 
        frmNeu.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        frmNeu.MaximizeBox = False
        frmNeu.MinimizeBox = False
        frmNeu.ShowInTaskbar = False
        frmNeu.ControlBox = False
        frmNeu.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

        'modal darstellen
        frmNeu.ShowDialog(Me)
        frmNeu.Dispose()

        'Proxy-Eigenschaften neu einlesen
        GetProxydaten()

    End Sub

    Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Abbruch.Click

        'Dialog beenden
        Me.Close()

    End Sub

    Private Sub butTab1Reaktivieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Testen.Click
        'Version online prüfen.

        ReaderVersionDatenlesen()

    End Sub

    ''' <summary>
    ''' Replaces the message text with a timestamp, then appends either success or the error. The
    ''' decrypted version data is fetched but not shown, so this only tests whether the service can
    ''' be reached.
    ''' </summary>
    Private Sub ReaderVersionDatenlesen()
        'Version online prüfen

        'Meldungstext von vorherigem Aufruf löschen
        txtMeldung.Text = Now.ToShortDateString() & " " & Now.ToLongTimeString & vbCrLf & vbCrLf

        Dim objMISALORService2 As MISALORService = Nothing
        Dim Version As ReaderVersion
        Dim varte As Boolean
        Dim lngFileSize As Long
        Dim strPfad As String
        Dim strVersion As String

        ' Set to True only in the Catch. The success line is added only when the call and
        ' decryption both completed.
        varte = False

        'diese Aktionen benötigen etwas Zeit
        Me.Cursor = Cursors.WaitCursor

        ' Every exception is caught, so the cursor reset at the end always runs.
        Try

            'Referenz auf WebService MISALORService2 erzeugen
            objMISALORService2 = New MISALORService

            'Version online abfragen
            Version = objMISALORService2.CheckReaderVersion(1)

            'Versionsdaten entschlüsseln
            strVersion = strClientInfoDecrypt(Version.strVersion)
            strPfad = strClientInfoDecrypt(Version.strPfad)
            lngFileSize = Version.dblFileSize

            'Verbindung mit Web-Service beenden
            objMISALORService2.Dispose()

        Catch exsoap As Exception

            'Fehler im MISALOR-Service
            txtMeldung.Text &= "Die Verbindung mit dem MISALOR-Service konnte NICHT hergestellt werden." & vbCrLf & vbCrLf
            txtMeldung.Text &= "Aufgerufenes SOAP-Service (Port 80): http://www.docservice.example/MISALORService2/MISALORService2.asmx" & vbCrLf & vbCrLf
            txtMeldung.Text &= exsoap.Message
            objMISALORService2.Dispose()
            varte = True

        End Try

        If Not varte Then

            'Alles klar, Verbindung mit dem MISALOR-Services-Server steht
            txtMeldung.Text &= "Die Verbindung mit dem MISALOR-Service wurde erfolgreich hergestellt." & vbCrLf & vbCrLf

        End If

        'Courser zurücksetzen
        Me.Cursor = Cursors.Default

    End Sub

End Class

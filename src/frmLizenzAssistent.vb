' Guides the user through licensing and ends by closing the form with the outcome stored in
' aktLizenzPur. One path enters a key that the web service confirms, chooses a local data folder
' and activates online. Other paths point at a server folder that already holds the data, or hand
' off to manual entry. Each page is a tab of tabGesamt, and every navigation handler rewrites the
' Visible and Enabled flags of all four tabs, so only one page can be reached at a time. The
' length of the typed key (29 or 35 characters) picks between two parallel sets of helpers, once
' in the key check and again in the activation. Activation unpacks the data files, fetches and
' validates keys from the service, then upserts a licence row in MISALOR2.fgd through Jet OLE DB;
' the page-2 text boxes, the data-path box and bolPfadSelbstErzeugt carry state between these
' steps.
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' This is the licence wizard. It shows one page at a time. The outcome goes back to the caller
''' through aktLizenzPur: Status is "Erfolg", "Close", "DBEingabe", "Serverkey" or
''' "KeinMISALORService", together with name, location, key and Lizenzart.
''' </summary>
Public Class frmLizenzAssistent
    Public bolStart As Boolean
    ''' <summary>
    ''' Result object the wizard fills for its caller. This form never creates it, so the caller
    ''' must assign it before showing the form, or every handler that sets Status fails on a null
    ''' reference. While the form is open, an empty Status means no outcome yet, and FormClosing
    ''' turns that into "Close".
    ''' </summary>
    Public aktLizenzPur As clsLizenzPur

    Dim bolAufbau As Boolean

    ''' <summary>
    ''' Lets the Activated handler put focus into the key box only on the first activation, so
    ''' switching back to the window later does not pull focus away from the page the user is on.
    ''' </summary>
    Dim bolFirstTime As Boolean = True

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.Icon = My.Resources.MISALORIcon

        ' The handler for butTab1bSuchen has no Handles clause, so this is its only hookup. Adding
        ' a Handles clause as well would open the folder dialog twice per click.
        AddHandler butTab1bSuchen.Click, AddressOf butTab1bSuchen_Click
    End Sub
    Private Sub frmLizenzAssistent_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If Me.bolFirstTime = True Then
            Me.bolFirstTime = False
            txtTab1Lizenzkey.Focus()
        End If


    End Sub


    Private Sub frmLizenzAssistent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting state: only the key page is shown and enabled. The tab keys "Lizenzkey",
        ' "Datenpfad", "Serverpfad" and "Aktivierung" used throughout must match the tab control's
        ' keys exactly.
        tabGesamt.Tabs("Lizenzkey").Visible = True
        tabGesamt.Tabs("Lizenzkey").Enabled = True
        tabGesamt.Tabs("Datenpfad").Visible = False
        tabGesamt.Tabs("Datenpfad").Enabled = False
        tabGesamt.Tabs("Serverpfad").Visible = False
        tabGesamt.Tabs("Serverpfad").Enabled = False
        tabGesamt.Tabs("Aktivierung").Visible = False
        tabGesamt.Tabs("Aktivierung").Enabled = False
        ' Pre-fills the local data path with the standard folder. butTab1aWeiter and
        ' butTab2Aktivieren work with whatever this box holds, so the user can go on without
        ' browsing.
        txtTab1aDatenpfad.Text = GetStandardpfad()

    End Sub
    Private Sub frmLizenzAssistent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Buttons that end the wizard set Status before calling Close, so this mainly catches the
        ' window's close box. It also catches a close after a successful key check, where
        ' butTab1Weiter reset Status to "". A non-empty Status, such as "KeinMISALORService",
        ' passes through unchanged.
        If aktLizenzPur.Status = "" Then
            aktLizenzPur.Status = "Close"
        End If
    End Sub
    Private Sub butTab1Proxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Proxy.Click


        ' Proxy settings are edited in a separate modal dialog without a control box, so it can
        ' only be left through its own buttons. The connection messages in butTab1Weiter send the
        ' user here.
        Dim frmSubKonf As New frmOPTKonfiguration

        frmSubKonf.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        frmSubKonf.MaximizeBox = False
        frmSubKonf.MinimizeBox = False
        frmSubKonf.ShowInTaskbar = False
        frmSubKonf.ControlBox = False
        frmSubKonf.StartPosition = FormStartPosition.CenterParent
        ' ShowDialog blocks until the dialog closes, and a form shown modally is not disposed on
        ' close, hence the explicit Dispose afterwards.
        frmSubKonf.ShowDialog(Me)
        frmSubKonf.Dispose()

        GetProxydaten()

    End Sub
    ''' <summary>
    ''' Hands the page-2 fields back for manual database entry. Lizenzart is always "Einzel" here,
    ''' whatever the key length, while the activation path uses "Abo" for 35-character keys.
    ''' </summary>
    Private Sub butTab2DBEingabe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butTab2DBEingabe.Click
        aktLizenzPur.Name = txtTab2Name.Text
        aktLizenzPur.Ort = txtTab2Ort.Text
        aktLizenzPur.Lizenzkey = txtTab2Lizenzkey.Text
        aktLizenzPur.Lizenzart = "Einzel"
        aktLizenzPur.Status = "DBEingabe"
        Me.Close()
    End Sub
    Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Abbruch.Click
        aktLizenzPur.Status = "Close"


        Me.Close()



    End Sub

    ''' <summary>
    ''' Skips the data-path and activation pages and goes straight to the server-path page. This is
    ''' the same page butTab1Weiter shows for a key whose licence type is not 1, 2, 5 or 6.
    ''' </summary>
    Private Sub butTab1DBEingabe1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1DBEingabe1.Click
        tabGesamt.Tabs("Lizenzkey").Visible = False
        tabGesamt.Tabs("Lizenzkey").Enabled = False
        tabGesamt.Tabs("Datenpfad").Visible = False
        tabGesamt.Tabs("Datenpfad").Enabled = False
        tabGesamt.Tabs("Serverpfad").Visible = True
        tabGesamt.Tabs("Serverpfad").Enabled = True
        tabGesamt.Tabs("Aktivierung").Visible = False
        tabGesamt.Tabs("Aktivierung").Enabled = False
        tabGesamt.Tabs("Serverpfad").Selected = True
        Me.Refresh()
        Me.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ends the wizard with only the "DBEingabe" status. Name, location and key are left as they
    ''' were.
    ''' </summary>
    Private Sub butTab1DBEingabe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1DBEingabe2.Click
        aktLizenzPur.Status = "DBEingabe"
        Me.Close()

    End Sub

    Private Sub butTab1Weiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Weiter.Click
        ' A Value of Nothing makes the click do nothing at all, without the invalid-key message
        ' shown for wrong lengths.
        If IsNothing(txtTab1Lizenzkey.Value) Then
            Exit Sub
        End If
        Dim strLizenzkey As String = ""
        strLizenzkey = txtTab1Lizenzkey.Text
        ' The length alone picks the branch. 29 characters use GetKeyDecrypted, CheckAppKey and
        ' GetAppLizenzkeyDetail and lead to Lizenzart "Einzel". 35 characters use CheckKey and
        ' GetLizenzkeyDetail and lead to "Abo". Any other length, for example 30, skips both
        ' blocks and reaches the invalid-key message at the end. butTab2Aktivieren repeats this
        ' split on the same text box.
        Dim intLänge As Integer = strLizenzkey.Length

        If intLänge = 29 Then
            Dim strError As String = ""
            Dim strKey As String = ""
            ' Only the decrypted form is checked locally. A decrypted key that contains a space is
            ' rejected even when CheckAppKey accepts it.
            strKey = GetKeyDecrypted(strLizenzkey)

            Dim bolError As Boolean = False
            If CheckAppKey(strKey) = False Then
                bolError = True
            End If
            If InStr(strKey, " ") > 0 Then
                bolError = True
            End If
            If bolError = True Then
                MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If


            Dim aktAppLizenzkeyDetail As AppLizenzkeyDetail
            aktAppLizenzkeyDetail = GetAppLizenzkeyDetail(strKey)

            ' The And chain is true only when intLizenzart is none of 1, 2, 5 or 6. For example, 3
            ' goes to the server-path page with no service call, while 2 continues to the online
            ' check.
            If aktAppLizenzkeyDetail.intLizenzart <> 1 And _
                 aktAppLizenzkeyDetail.intLizenzart <> 2 And _
                 aktAppLizenzkeyDetail.intLizenzart <> 5 And _
                 aktAppLizenzkeyDetail.intLizenzart <> 6 Then
                tabGesamt.Tabs("Lizenzkey").Visible = False
                tabGesamt.Tabs("Lizenzkey").Enabled = False
                tabGesamt.Tabs("Datenpfad").Visible = False
                tabGesamt.Tabs("Datenpfad").Enabled = False
                tabGesamt.Tabs("Serverpfad").Visible = True
                tabGesamt.Tabs("Serverpfad").Enabled = True
                tabGesamt.Tabs("Aktivierung").Visible = False
                tabGesamt.Tabs("Aktivierung").Enabled = False
                tabGesamt.Tabs("Serverpfad").Selected = True
                Me.Refresh()
                Me.ResumeLayout()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The wait cursor covers the blocking web call; it is reset both after a successful
            ' call and in the failure handler.
            Me.Cursor = Cursors.WaitCursor
            Dim aktFGSVservice As MISALORService
            Dim aktLizenzWebPur As LizenzWebDetail

            Try
                aktFGSVservice = New MISALORService
                ' The service receives the key as typed, passed through strEncrypt, not the
                ' decrypted form used for the local checks above.
                aktLizenzWebPur = aktFGSVservice.ShowLicense(strEncrypt(strLizenzkey))
                aktFGSVservice.Dispose()


                Me.Cursor = Cursors.Default


            Catch ex As Exception
                Dim strMeldung As String = ""

                strMeldung = "Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden."
                strMeldung = strMeldung & vbCrLf & vbCrLf
                strMeldung = strMeldung & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen."
                strMeldung = strMeldung & vbCrLf & vbCrLf
                strMeldung = strMeldung & "Sollte sich der Internetzugang nicht herstellen lassen oder Sie über keinen Internetzugang verfügen, können Sie die Installation unter [Detaillierte Installation] fortsetzen."
                MessageBox.Show(strMeldung, "MISALOR-Service", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                ' A connection failure marks the result "KeinMISALORService" but leaves the form
                ' open, so the user can change proxy settings and press Weiter again. If the
                ' window is then closed with its close box, this status survives, because
                ' FormClosing only replaces an empty one.
                aktLizenzPur.Status = "KeinMISALORService"
                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()
                Exit Sub

            Finally


            End Try

            Try
                ' A non-empty strMeldung is the service's refusal text. It is shown, and the user
                ' stays on the key page.
                If aktLizenzWebPur.strMeldung <> "" Then
                    MsgBox(aktLizenzWebPur.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                Else
                    ' The service's customer, location and key fill the page-2 boxes, and
                    ' butTab2Aktivieren later reads them back as the values to activate. The key
                    ' stored is the service's strLizenzkey, not the typed text.
                    txtTab2Name.Text = aktLizenzWebPur.strKunde
                    txtTab2Ort.Text = aktLizenzWebPur.strOrt
                    txtTab2Lizenzkey.Text = aktLizenzWebPur.strLizenzkey
                    aktLizenzPur.Name = aktLizenzWebPur.strKunde
                    aktLizenzPur.Ort = aktLizenzWebPur.strOrt
                    aktLizenzPur.Lizenzkey = aktLizenzWebPur.strLizenzkey
                    aktLizenzPur.Lizenzart = "Einzel"
                    ' Clearing Status means a close from here on reports "Close" through
                    ' FormClosing. It also drops a "KeinMISALORService" left by an earlier failed
                    ' attempt.
                    aktLizenzPur.Status = ""
                    Me.SuspendLayout()
                    tabGesamt.Tabs("Lizenzkey").Visible = False
                    tabGesamt.Tabs("Lizenzkey").Enabled = False
                    tabGesamt.Tabs("Datenpfad").Visible = True
                    tabGesamt.Tabs("Datenpfad").Enabled = True
                    tabGesamt.Tabs("Serverpfad").Visible = False
                    tabGesamt.Tabs("Serverpfad").Enabled = False
                    tabGesamt.Tabs("Aktivierung").Visible = False
                    tabGesamt.Tabs("Aktivierung").Enabled = False
                    tabGesamt.Tabs("Datenpfad").Selected = True
                    Me.Refresh()
                    Me.ResumeLayout()
                    Me.Cursor = Cursors.Default
                End If
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Me.Text)
            End Try
            Exit Sub
        End If

        ' Same sequence as the 29-character block, but with CheckKey and GetLizenzkeyDetail, and
        ' the result's Lizenzart becomes "Abo".
        If intLänge = 35 Then
            Dim strError As String = ""
            Dim strKey As String = ""
            strKey = GetKeyDecrypted(strLizenzkey)

            Dim bolError As Boolean = False
            If CheckKey(strKey) = False Then
                bolError = True
            End If
            If InStr(strKey, " ") > 0 Then
                bolError = True
            End If
            If bolError = True Then
                MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Dim aktLizenzkeyDetail As LizenzkeyDetail
            aktLizenzkeyDetail = GetLizenzkeyDetail(strKey)

            If aktLizenzkeyDetail.intLizenzart <> 1 And _
                    aktLizenzkeyDetail.intLizenzart <> 2 And _
                    aktLizenzkeyDetail.intLizenzart <> 5 And _
                    aktLizenzkeyDetail.intLizenzart <> 6 Then
                tabGesamt.Tabs("Lizenzkey").Visible = False
                tabGesamt.Tabs("Lizenzkey").Enabled = False
                tabGesamt.Tabs("Datenpfad").Visible = False
                tabGesamt.Tabs("Datenpfad").Enabled = False
                tabGesamt.Tabs("Serverpfad").Visible = True
                tabGesamt.Tabs("Serverpfad").Enabled = True
                tabGesamt.Tabs("Aktivierung").Visible = False
                tabGesamt.Tabs("Aktivierung").Enabled = False
                tabGesamt.Tabs("Serverpfad").Selected = True
                Me.Refresh()
                Me.ResumeLayout()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim aktFGSVservice As MISALORService
            Dim aktLizenzWebPur As LizenzWebDetail

            Try
                aktFGSVservice = New MISALORService
                aktLizenzWebPur = aktFGSVservice.ShowLicense(strEncrypt(strLizenzkey))

                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()

            Catch ex As Exception
                Dim strMeldung As String = ""

                strMeldung = "Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden."
                strMeldung = strMeldung & vbCrLf & vbCrLf
                strMeldung = strMeldung & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen."
                strMeldung = strMeldung & vbCrLf & vbCrLf
                strMeldung = strMeldung & "Sollte sich der Internetzugang nicht herstellen lassen oder Sie über keinen Internetzugang verfügen, können Sie die Installation unter [Detaillierte Installation] fortsetzen."
                MessageBox.Show(strMeldung, "MISALOR-Service", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                aktLizenzPur.Status = "KeinMISALORService"
                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()
                Exit Sub

            Finally

            End Try

            Try

                If aktLizenzWebPur.strMeldung <> "" Then
                    MsgBox(aktLizenzWebPur.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                Else
                    txtTab2Name.Text = aktLizenzWebPur.strKunde
                    txtTab2Ort.Text = aktLizenzWebPur.strOrt
                    txtTab2Lizenzkey.Text = aktLizenzWebPur.strLizenzkey
                    aktLizenzPur.Name = aktLizenzWebPur.strKunde
                    aktLizenzPur.Ort = aktLizenzWebPur.strOrt
                    aktLizenzPur.Lizenzkey = aktLizenzWebPur.strLizenzkey
                    aktLizenzPur.Lizenzart = "Abo"
                    aktLizenzPur.Status = ""
                    Me.SuspendLayout()
                    tabGesamt.Tabs("Lizenzkey").Visible = False
                    tabGesamt.Tabs("Lizenzkey").Enabled = False
                    tabGesamt.Tabs("Datenpfad").Visible = True
                    tabGesamt.Tabs("Datenpfad").Enabled = True
                    tabGesamt.Tabs("Serverpfad").Visible = False
                    tabGesamt.Tabs("Serverpfad").Enabled = False
                    tabGesamt.Tabs("Aktivierung").Visible = False
                    tabGesamt.Tabs("Aktivierung").Enabled = False
                    tabGesamt.Tabs("Datenpfad").Selected = True
                    Me.Refresh()
                    Me.ResumeLayout()
                    Me.Cursor = Cursors.Default
                End If
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.OkOnly, Me.Text)
            End Try
            Exit Sub
        End If
        ' Reached only for key lengths other than 29 and 35, since both handled branches end with
        ' Exit Sub.
        MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information, Nothing)


    End Sub

    '-----------------

    Private Sub butTab1aAender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1aAender.Click
        ' Browsing stays hidden until the user asks to change the preset path; this click reveals
        ' the browse button and its explanatory label.
        butTab1aSuchen.Visible = True
        lblTab1aText2.Visible = True
    End Sub

    Private Sub butTab1aSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1aSuchen.Click
        Dim aktFolderbb As New FolderBrowserDialog
        aktFolderbb.ShowNewFolderButton = True

        aktFolderbb.Description = "Bitte wählen Sie den Pfad, in dem die Daten erstellt werden sollen bzw. bereits vorhanden sind, aus. Um die Updatefunktionalität zu gewährleisten, sollte dieser Pfad für alle Benutzer Schreibrechte aufweisen."

        If aktFolderbb.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim bolNetPath As Boolean = False

            Dim strPFad As String = aktFolderbb.SelectedPath

            ' A path that starts with two backslashes is a UNC share. Otherwise the first two
            ' characters, such as "D:", go to GetDriveType, and anything not reported as
            ' "LocalDisk" counts as non-local. So both "\\srv\daten" and a mapped network drive
            ' are refused.
            If strPFad.Substring(0, 2) = "\\" Then
                bolNetPath = True
            Else
                If GetDriveType(strPFad.Substring(0, 2)).ToString <> "LocalDisk" Then
                    bolNetPath = True
                End If

            End If

            If bolNetPath = True Then
                MessageBox.Show("Es ist nur ein lokaler Pfad zulässig!", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' A folder that already holds MISALOR2.fgd is refused here. Existing data is only
            ' handled by Detaillierte Installation.
            If File.Exists(strPFad & "\MISALOR2.fgd") = True Then
                MessageBox.Show("In dem eingetragenen Pfad " & vbCrLf & vbCrLf & _
                                strPFad & vbCrLf & vbCrLf & " sind bereits Daten vorhanden!" & vbCrLf & vbCrLf & _
                                "Für diesen Fall wählen Sie bitte die [Detaillierte Installation] aus.", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' CheckWriteAble is called with an empty second argument. A False result refuses the
            ' folder, because the activation step extracts and writes the data files there.
            If CheckWriteAble(strPFad, "") = False Then
                MessageBox.Show("Der eingetragenen Pfad " & vbCrLf & vbCrLf & _
                                strPFad & vbCrLf & vbCrLf & " ist schreibgeschützt!" & vbCrLf & vbCrLf & _
                                "Daher kann dieser Pfad für die Installation nicht verwendet werden.", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Only a folder that has passed all three tests reaches the text box.
            txtTab1aDatenpfad.Text = strPFad

        End If
    End Sub

    Private Sub butTab1aAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1aAbbruch.Click
        aktLizenzPur.Status = "Close"
        Me.Close()
    End Sub

    Private Sub butTab1aDBEingabe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1aDBEingabe2.Click
        aktLizenzPur.Status = "DBEingabe"
        Me.Close()
    End Sub

    Private Sub butTab1aWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1aWeiter.Click
        Dim strPFad As String = txtTab1aDatenpfad.Text

        ' These two tests repeat the browse handler's checks, because the box may still hold the
        ' preset standard path, which never went through the browse dialog.
        If File.Exists(strPFad & "\MISALOR2.fgd") = True Then
            MessageBox.Show("In dem eingetragenen Pfad " & vbCrLf & vbCrLf & _
                            strPFad & vbCrLf & vbCrLf & " sind bereits Daten vorhanden!" & vbCrLf & vbCrLf & _
                            "Für diesen Fall wählen Sie bitte die [Detaillierte Installation] aus.", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If CheckWriteAble(strPFad, "") = False Then
            MessageBox.Show("Der eingetragenen Pfad " & vbCrLf & vbCrLf & _
                            strPFad & vbCrLf & vbCrLf & " ist schreibgeschützt!" & vbCrLf & vbCrLf & _
                            "Daher kann dieser Pfad für die Installation nicht verwendet werden.", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        tabGesamt.Tabs("Lizenzkey").Visible = False
        tabGesamt.Tabs("Lizenzkey").Enabled = False
        tabGesamt.Tabs("Datenpfad").Visible = False
        tabGesamt.Tabs("Datenpfad").Enabled = False
        tabGesamt.Tabs("Serverpfad").Visible = False
        tabGesamt.Tabs("Serverpfad").Enabled = False
        ' On success only the activation page remains reachable, and butTab2Aktivieren takes over
        ' from there.
        tabGesamt.Tabs("Aktivierung").Visible = True
        tabGesamt.Tabs("Aktivierung").Enabled = True
        tabGesamt.Tabs("Aktivierung").Selected = True
        Me.Refresh()
        Me.ResumeLayout()
        Me.Cursor = Cursors.Default
    End Sub


    '----------------


    Private Sub butTab1bAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1bAbbruch.Click
        aktLizenzPur.Status = "Close"
        Me.Close()

    End Sub

    Private Sub butTab1bDBEingabe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1bDBEingabe2.Click
        ' Ends with Status "Serverkey" and nothing else filled in; no path is stored by this
        ' button.
        aktLizenzPur.Status = "Serverkey"
        Me.Close()
    End Sub

    ''' <summary>
    ''' The server folder must already hold the data (MISALOR2.fgd); the read-only text box is
    ''' filled only here.
    ''' </summary>
    Private Sub butTab1bSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim aktFolderbb As New FolderBrowserDialog
        ' The folder must already contain data, so creating a new folder from the dialog is
        ' switched off. The page's own label text doubles as the dialog prompt.
        aktFolderbb.ShowNewFolderButton = False
        aktFolderbb.Description = lblTab1bText1.Text

        If aktFolderbb.ShowDialog = Windows.Forms.DialogResult.OK Then
            If File.Exists(aktFolderbb.SelectedPath & "\MISALOR2.fgd") = False Then
                MessageBox.Show("In dem eingetragenen Pfad " & vbCrLf & vbCrLf & _
                                aktFolderbb.SelectedPath & vbCrLf & vbCrLf & " sind keine Daten vorhanden!", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            txtTab1bServerpfad.Text = aktFolderbb.SelectedPath
        End If
    End Sub




    Private Sub butTab1bWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1bWeiter.Click
        ' The server-path box is filled only by butTab1bSuchen, so an empty box means no folder
        ' has passed the MISALOR2.fgd check yet, and the click is ignored.
        If txtTab1bServerpfad.Text = "" Then
            Exit Sub
        End If

        Dim strServerPfad As String = ""
        Dim strAdresse As String = ""
        Dim strLocalPfad As String = ""
        Dim strErstellDat As String = ""
        Dim strBeschreibung As String = ""

        Dim bolChange As String


        If txtTab1bServerpfad.Text <> "" Then
            strServerPfad = txtTab1bServerpfad.Text
            ' The server folder is passed as both the server path and the local path, while
            ' strAdresse and strBeschreibung stay empty.
            strLocalPfad = txtTab1bServerpfad.Text
            Dim X1 As Date = Now
            ' The creation stamp is month, four-digit year, then day ("MMyyyydd"). It is formatted
            ' with a new DateTimeFormatInfo, which is culture-invariant, so the text does not
            ' depend on the user's regional settings.
            Dim X2 As String = X1.ToString("MMyyyydd", New System.Globalization.DateTimeFormatInfo)
            strErstellDat = X2
            strBeschreibung = ""
        End If

        ' No licence row is written for a server installation. This call and the result fields
        ' below are all that this path stores.
        RegDatenschreibenSmall(False, strServerPfad, strAdresse, strLocalPfad, strErstellDat, strBeschreibung, bolChange)


        aktLizenzPur.Lizenzart = "Server"
        ' "Erfolg" comes with Lizenzart "Server", while name, location and key keep whatever
        ' values they already had.
        aktLizenzPur.Status = "Erfolg"
        Me.Close()


    End Sub




    '-----------------------
    Private Sub butTab2Aktivieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab2Aktivieren.Click

        Dim strPfad As String = ""
        Dim strReturn As String = ""
        Dim bolCopy As Boolean = True

        ' Enum.Parse of the name "CommonApplicationData" yields
        ' Environment.SpecialFolder.CommonApplicationData, the machine-wide application data
        ' folder. GetStandardpfad builds its default path from the same base.
        Dim specialFolder As [System].Environment.SpecialFolder = CType([System].Enum.Parse(GetType([System].Environment.SpecialFolder), "CommonApplicationData"), [System].Environment.SpecialFolder)
        strPfad = [System].Environment.GetFolderPath(specialFolder)


        'Überprüfen ob Pfad = Standarddatenpfad
        'wenn ja neu erstellen

        If strPfad & "\SeltaTia\Daten" = txtTab1aDatenpfad.Text Then
            ' Dir with vbDirectory returns "" for a missing folder. Each folder created here gets
            ' SetAccountRights right after MkDir, and folders that already exist keep their
            ' rights. In this first branch Daten is always missing, because its parent was just
            ' created.
            If Dir(strPfad & "\SeltaTia", vbDirectory) = "" Then

                MkDir(strPfad & "\SeltaTia")

                SetAccountRights(strPfad & "\SeltaTia")

                If Dir(strPfad & "\SeltaTia\Daten", vbDirectory) = "" Then
                    MkDir(strPfad & "\SeltaTia\Daten")

                    SetAccountRights(strPfad & "\SeltaTia\Daten")
                End If
            Else
                If Dir(strPfad & "\SeltaTia\Daten", vbDirectory) = "" Then
                    MkDir(strPfad & "\SeltaTia\Daten")

                    SetAccountRights(strPfad & "\SeltaTia\Daten")
                End If

            End If


            ' Folders are created only when the box holds exactly the standard path. A path that
            ' differs even in letter case or by a trailing backslash is used as typed, and no
            ' folder is created for it.
            strReturn = strPfad & "\SeltaTia\Daten"
        Else
            strReturn = txtTab1aDatenpfad.Text

        End If

        ' The old files are deleted and the three databases extracted only on the first activation
        ' click of this form. A retry after a failed online step reuses the files already in the
        ' folder.
        If bolPfadSelbstErzeugt = False Then
            bolPfadSelbstErzeugt = True

            ' Only these two files are deleted before unpacking. An existing MISALOR2.fgd never
            ' reaches this point, because both page 1a checks stop at a path that already contains
            ' it.
            If File.Exists(strReturn & "\FGSVIG.fgd") Then
                File.Delete(strReturn & "\FGSVIG.fgd")
            End If
            If File.Exists(strReturn & "\FGSVIS.fgd") Then
                File.Delete(strReturn & "\FGSVIS.fgd")
            End If


            ' A failed MakeExtractDB clears bolCopy but does not stop the remaining extractions,
            ' so all three are attempted.
            If MakeExtractDB("MISALOR2", strReturn, "MISALOR2.fgd") = False Then
                bolCopy = False

            End If
            If MakeExtractDB("FGSVIG", strReturn, "FGSVIG.fgd") = False Then
                bolCopy = False

            End If
            If MakeExtractDB("FGSVIS", strReturn, "FGSVIS.fgd") = False Then
                bolCopy = False

            End If
        End If



        ' These existence checks run on every click, including retries that skipped extraction, so
        ' missing files are caught either way.
        If File.Exists(strReturn & "\MISALOR2.fgd") = False Then
            bolCopy = False
        End If

        If File.Exists(strReturn & "\FGSVIG.fgd") = False Then
            bolCopy = False
        End If
        If File.Exists(strReturn & "\FGSVIS.fgd") = False Then
            bolCopy = False
        End If
        If bolCopy = False Then
            MsgBox("In den Pfad " & strReturn & " konnte nicht geschrieben werden!", MsgBoxStyle.Critical, Nothing)
            ' Status becomes "DBEingabe" but the form stays open. The caller sees it once the
            ' window closes, because FormClosing keeps a non-empty Status.
            aktLizenzPur.Status = "DBEingabe"
            Exit Sub
        End If

        Dim strLizenzkey As String = ""
        ' The branch is chosen by the key typed on page 1, while the activation itself sends the
        ' service's key from txtTab2Lizenzkey.
        strLizenzkey = txtTab1Lizenzkey.Text
        Dim intLänge As Integer = strLizenzkey.Length

        If intLänge = 29 Then

            Dim aktAppRegistrierkey As MakeKeyDetail
            ' MakeAppRegistrierkey builds the registration key from the page-2 name, location and
            ' key. Its strKey goes to the service together with those three values.
            aktAppRegistrierkey = MakeAppRegistrierkey(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text)

            Me.Cursor = Cursors.WaitCursor
            Dim aktFGSVservice As MISALORService
            aktFGSVservice = New MISALORService
            Dim aktLizenzWebGesamt As AppLizenzWebDetail

            Try
                ' On success the service returns the registration and release keys used below. Any
                ' exception ends the click through Exit Sub, so the code after the Try only runs
                ' with a returned result.
                aktLizenzWebGesamt = aktFGSVservice.AktivateAppLicense(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text, aktAppRegistrierkey.strKey)
                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()
            Catch ex As Exception
                MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen." & vbCrLf & vbCrLf & "Falls Sie ein Firewall verwenden, überprüfen Sie bitte die Einstellungen.", MsgBoxStyle.Critical, Nothing)
                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()
                Exit Sub

            End Try


            If aktLizenzWebGesamt.strMeldung <> "" Then
                MsgBox(aktLizenzWebGesamt.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If


            '------------


            Dim aktAppLizenzGesamtDetail As AppLizenzDetail
            ' The returned keys are checked locally. A non-empty strMeldung from
            ' GetAppLizenzGesamtDetail stops the click before bolGueltig is looked at.
            aktAppLizenzGesamtDetail = GetAppLizenzGesamtDetail(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text, aktLizenzWebGesamt.strAppRegistrierkey, aktLizenzWebGesamt.strAppFreischaltkey)

            If aktAppLizenzGesamtDetail.strMeldung <> "" Then
                MsgBox(aktAppLizenzGesamtDetail.strMeldung, MsgBoxStyle.Critical, Nothing)
                Exit Sub
            End If

            If aktAppLizenzGesamtDetail.bolGueltig = True Then


                '---

                bolCopy = DatenschreibenApp(strReturn, aktAppLizenzGesamtDetail)

                ' DatenschreibenApp shows its own message on failure, so a False result here ends
                ' quietly, with the form open and Status unchanged.
                If bolCopy = True Then

                    MsgBox("Die Lizenz wurde erfolgreich aktiviert!", MsgBoxStyle.Information, "MISALOR Reader")
                    aktLizenzPur.Name = txtTab2Name.Text
                    aktLizenzPur.Ort = txtTab2Ort.Text
                    ' The key returned to the caller comes from the validated detail, not from the
                    ' text box.
                    aktLizenzPur.Lizenzkey = aktAppLizenzGesamtDetail.AppLizenzkey
                    ' App licences report product group 0, while the 35-character branch takes the
                    ' group from the licence detail.
                    aktLizenzPur.IDProduktgruppe = 0
                    aktLizenzPur.Lizenzart = "Einzel"


                    aktLizenzPur.Status = "Erfolg"
                    Me.Close()

                End If
            Else

                MsgBox(aktAppLizenzGesamtDetail.strMeldung, MsgBoxStyle.Critical, Nothing)


            End If

            '-----------------

            Exit Sub
        End If

        If intLänge = 35 Then
            Dim aktRegistrierkey As MakeKeyDetail
            ' Same flow as the 29-character block, using MakeRegistrierkey, AktivateLicense,
            ' GetLizenzGesamtDetail (with an empty sixth argument) and Datenschreiben against
            ' staLizenzen.
            aktRegistrierkey = MakeRegistrierkey(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text)

            Cursor.Current = Cursors.WaitCursor
            Dim aktFGSVservice As MISALORService
            aktFGSVservice = New MISALORService
            Dim aktLizenzWebGesamt As LizenzWebDetail
            Try
                aktLizenzWebGesamt = aktFGSVservice.AktivateLicense(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text, aktRegistrierkey.strKey)
                Me.Cursor = Cursors.Default
                aktFGSVservice.Dispose()
            Catch ex As Exception
                MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen." & vbCrLf & vbCrLf & "Falls Sie ein Firewall verwenden, überprüfen Sie bitte die Einstellungen.", MsgBoxStyle.Critical, Nothing)
                Cursor.Current = Cursors.Default
                aktFGSVservice.Dispose()
                Exit Sub

            End Try

            If aktLizenzWebGesamt.strMeldung <> "" Then
                MsgBox(aktLizenzWebGesamt.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If


            '------------


            Dim aktLizenzGesamtDetail As LizenzDetail
            aktLizenzGesamtDetail = GetLizenzGesamtDetail(txtTab2Name.Text, txtTab2Ort.Text, txtTab2Lizenzkey.Text, aktLizenzWebGesamt.strRegistrierkey, aktLizenzWebGesamt.strFreischaltkey, "")

            If aktLizenzGesamtDetail.strMeldung <> "" Then
                MsgBox(aktLizenzGesamtDetail.strMeldung, MsgBoxStyle.Critical, Nothing)
                Exit Sub
            End If


            If aktLizenzGesamtDetail.bolGueltig = True Then


                '---

                bolCopy = Datenschreiben(strReturn, aktLizenzGesamtDetail)
                If bolCopy = True Then

                    MsgBox("Die Lizenz wurde erfolgreich aktiviert!", MsgBoxStyle.Information, "MISALOR Reader")
                    aktLizenzPur.Name = txtTab2Name.Text
                    aktLizenzPur.Ort = txtTab2Ort.Text
                    aktLizenzPur.Lizenzkey = aktLizenzGesamtDetail.Lizenzkey
                    aktLizenzPur.IDProduktgruppe = aktLizenzGesamtDetail.intIDProduktgruppe
                    aktLizenzPur.Lizenzart = "Abo"


                    aktLizenzPur.Status = "Erfolg"
                    Me.Close()

                End If


            Else

                MsgBox(aktLizenzGesamtDetail.strMeldung, MsgBoxStyle.Critical, Nothing)

            End If

            '-----------------

            Exit Sub
        End If
        ' Reached only for key lengths other than 29 and 35, after the data files have already
        ' been extracted and checked.
        MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information, Nothing)


    End Sub


    ''' <summary>
    ''' This writes the activated application licence: first the paths to the registry, then an
    ''' upsert into staAppLizenzen in MISALOR2.fgd. It returns True only if both steps succeed.
    ''' Every failure shows a message and returns False.
    ''' </summary>
    Private Function DatenschreibenApp(ByVal strOrgPfad As String, ByVal aktAppLizenzGesamtDetail As AppLizenzDetail) As Boolean
        Dim cbbook As OleDbCommandBuilder = Nothing
        Dim dbcoomd As OleDbCommand = Nothing
        Dim adapaendern As OleDbDataAdapter = Nothing
        Dim bolReturn As Boolean = False

        Try
            ' The folder is passed as both second and third argument, with the rest empty. If this
            ' throws, its text is shown and Exit Function returns the default False before the
            ' database is touched.
            RegDatenschreibenSmall(True, strOrgPfad, strOrgPfad, "", "", "", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        '--------------------

        Dim aktDatatable As New DataTable

        ' Connects through Jet 4.0 to MISALOR2.fgd in the folder that butTab2Aktivieren has just
        ' filled and checked.
        Dim strConn As String = "Provider='Microsoft.Jet.OLEDB.4.0'" & _
                    ";Jet OLEDB:Database Password='<DB_PASSWORD>'" & _
                    ";Jet OLEDB:Database Locking Mode=0" & _
                    ";Data Source='" & strOrgPfad & "\MISALOR2.fgd';"
        Dim dbconnold As OleDbConnection = New OleDbConnection(strConn)
        Try
            dbconnold.Open()
            ' The whole staAppLizenzen table is loaded into memory and the connection closed
            ' again. Fill accepts the loaded rows, so they start as Unchanged, and only the one
            ' row edited or added below is later sent back.
            aktDatatable.Dispose()
            aktDatatable = New DataTable
            Dim strSQLOLD As String
            strSQLOLD = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            strSQLOLD = strSQLOLD & " FROM staAppLizenzen"


            dbcoomd = New OleDbCommand(strSQLOLD, dbconnold)

            adapaendern = New OleDbDataAdapter(dbcoomd)
            adapaendern.Fill(aktDatatable)

            adapaendern.Dispose()
            dbcoomd.Dispose()
            dbconnold.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            If adapaendern IsNot Nothing Then adapaendern.Dispose()
            If dbcoomd IsNot Nothing Then dbcoomd.Dispose()
            ' On a read failure the connection is closed and disposed, and GoTo hier returns False
            ' without reopening it.
            dbconnold.Close()
            dbconnold.Dispose()
            GoTo hier
        Finally

        End Try


        Dim selRow As DataRow()
        ' Single quotes in the key are doubled so the DataTable.Select filter literal stays
        ' intact; a key A'B becomes 'A''B'. If several rows share the key, only the first match is
        ' updated.
        selRow = aktDatatable.Select("Lizenzkey='" & Replace(aktAppLizenzGesamtDetail.AppLizenzkey, "'", "''") & "'", "")
        If selRow.Length > 0 Then
            ' An existing row keeps its IDAppLizenzen and its original FreischaltungAm; every
            ' other listed column is overwritten with the new activation data.
            Dim aktRow As DataRow = selRow(0)
            aktRow.BeginEdit()

            aktRow.Item("AppLizenznummer") = aktAppLizenzGesamtDetail.intAppLizenznummer
            aktRow.Item("Name") = txtTab2Name.Text
            aktRow.Item("Ort") = txtTab2Ort.Text
            aktRow.Item("Lizenzkey") = aktAppLizenzGesamtDetail.AppLizenzkey
            aktRow.Item("Registrierung") = aktAppLizenzGesamtDetail.AppRegistrierkey
            aktRow.Item("Freischaltung") = aktAppLizenzGesamtDetail.AppFreischaltkey

            aktRow.Item("IDLizenzart") = aktAppLizenzGesamtDetail.intLizenzart
            aktRow.Item("IDINTApplication") = aktAppLizenzGesamtDetail.intApplicationnummer

            aktRow.EndEdit()

        Else
            Dim aktRow As DataRow = aktDatatable.NewRow
            aktRow.BeginEdit()


            ' A new row gets a fresh GUID string as its ID and the current local time as its
            ' activation time.
            aktRow.Item("IDAppLizenzen") = System.Guid.NewGuid.ToString
            aktRow.Item("AppLizenznummer") = aktAppLizenzGesamtDetail.intAppLizenznummer
            aktRow.Item("Name") = txtTab2Name.Text
            aktRow.Item("Ort") = txtTab2Ort.Text
            aktRow.Item("Lizenzkey") = aktAppLizenzGesamtDetail.AppLizenzkey
            aktRow.Item("Registrierung") = aktAppLizenzGesamtDetail.AppRegistrierkey
            aktRow.Item("Freischaltung") = aktAppLizenzGesamtDetail.AppFreischaltkey

            aktRow.Item("FreischaltungAm") = Now()

            aktRow.Item("IDLizenzart") = aktAppLizenzGesamtDetail.intLizenzart
            aktRow.Item("IDINTApplication") = aktAppLizenzGesamtDetail.intApplicationnummer

            aktRow.EndEdit()
            aktDatatable.Rows.Add(aktRow)

        End If

        Try
            ' Only Close was called after the read, so the same connection object can be opened
            ' again for the write.
            dbconnold.Open()
            Dim strSQLOLD As String
            strSQLOLD = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            strSQLOLD = strSQLOLD & " FROM staAppLizenzen"
            ' This SELECT must match the first one and keep IDAppLizenzen. OleDbCommandBuilder
            ' derives the INSERT and UPDATE statements from it and needs the key column for the
            ' UPDATE's WHERE clause.
            adapaendern = New OleDbDataAdapter(strSQLOLD, dbconnold)
            cbbook = New OleDbCommandBuilder(adapaendern)
            adapaendern.InsertCommand = cbbook.GetInsertCommand
            adapaendern.UpdateCommand = cbbook.GetUpdateCommand

            ' Update sends only rows in the Added or Modified state, so at most one statement
            ' runs; AcceptChanges then marks that row Unchanged.
            adapaendern.Update(aktDatatable)
            aktDatatable.AcceptChanges()
            dbconnold.Close()

        Catch ex As Exception
            If cbbook IsNot Nothing Then cbbook.Dispose()
            If adapaendern IsNot Nothing Then adapaendern.Dispose()
            dbconnold.Close()
            dbconnold.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            GoTo hier
        Finally

        End Try
        ' Reached only when the registration, the read and the write have all succeeded; this is
        ' the only path that sets True.
        dbconnold.Dispose()
        bolReturn = True
hier:
        Return bolReturn

    End Function

    '----------------------------------------
    Private Function Datenschreiben(ByVal strOrgPfad As String, ByVal aktLizenzGesamtDetail As LizenzDetail) As Boolean
        ' Same steps as DatenschreibenApp, but on staLizenzen, with IDLizenzen as the ID and
        ' IDINTProduktgruppe taken from the licence detail. It returns True only when all three
        ' steps succeed, and it shows a message before every False it returns.
        Dim cbbook As OleDbCommandBuilder = Nothing
        Dim dbcoomd As OleDbCommand = Nothing
        Dim adapaendern As OleDbDataAdapter = Nothing
        Dim bolReturn As Boolean = False

        Try
            RegDatenschreibenSmall(True, strOrgPfad, strOrgPfad, "", "", "", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        '--------------------

        Dim aktDatatable As New DataTable

        Dim strConn As String = "Provider='Microsoft.Jet.OLEDB.4.0'" & _
                    ";Jet OLEDB:Database Password='<DB_PASSWORD>'" & _
                    ";Jet OLEDB:Database Locking Mode=0" & _
                    ";Data Source='" & strOrgPfad & "\MISALOR2.fgd';"
        Dim dbconnold As OleDbConnection = New OleDbConnection(strConn)
        Try
            dbconnold.Open()
            aktDatatable.Dispose()
            aktDatatable = New DataTable
            Dim strSQLOLD As String
            strSQLOLD = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe"
            strSQLOLD = strSQLOLD & " FROM staLizenzen"


            dbcoomd = New OleDbCommand(strSQLOLD, dbconnold)

            adapaendern = New OleDbDataAdapter(dbcoomd)
            adapaendern.Fill(aktDatatable)

            adapaendern.Dispose()
            dbcoomd.Dispose()
            dbconnold.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            If adapaendern IsNot Nothing Then adapaendern.Dispose()
            If dbcoomd IsNot Nothing Then dbcoomd.Dispose()
            dbconnold.Close()
            dbconnold.Dispose()
            GoTo hier
        Finally

        End Try


        Dim selRow As DataRow()
        ' Same quote doubling as in DatenschreibenApp, and only the first row with a matching
        ' Lizenzkey is updated.
        selRow = aktDatatable.Select("Lizenzkey='" & Replace(aktLizenzGesamtDetail.Lizenzkey, "'", "''") & "'", "")
        If selRow.Length > 0 Then
            ' An updated row keeps its IDLizenzen and first FreischaltungAm; a new row below gets
            ' a GUID and the current time.
            Dim aktRow As DataRow = selRow(0)
            aktRow.BeginEdit()

            aktRow.Item("Lizenznummer") = aktLizenzGesamtDetail.intLizenznummer
            aktRow.Item("Name") = txtTab2Name.Text
            aktRow.Item("Ort") = txtTab2Ort.Text
            aktRow.Item("Lizenzkey") = aktLizenzGesamtDetail.Lizenzkey
            aktRow.Item("Registrierung") = aktLizenzGesamtDetail.Registrierkey
            aktRow.Item("Freischaltung") = aktLizenzGesamtDetail.Freischaltkey

            aktRow.Item("IDLizenzart") = aktLizenzGesamtDetail.intLizenzart
            aktRow.Item("IDINTProduktgruppe") = aktLizenzGesamtDetail.intIDProduktgruppe

            aktRow.EndEdit()

        Else
            Dim aktRow As DataRow = aktDatatable.NewRow
            aktRow.BeginEdit()


            aktRow.Item("IDLizenzen") = System.Guid.NewGuid.ToString
            aktRow.Item("Lizenznummer") = aktLizenzGesamtDetail.intLizenznummer
            aktRow.Item("Name") = txtTab2Name.Text
            aktRow.Item("Ort") = txtTab2Ort.Text
            aktRow.Item("Lizenzkey") = aktLizenzGesamtDetail.Lizenzkey
            aktRow.Item("Registrierung") = aktLizenzGesamtDetail.Registrierkey
            aktRow.Item("Freischaltung") = aktLizenzGesamtDetail.Freischaltkey

            aktRow.Item("FreischaltungAm") = Now()

            aktRow.Item("IDLizenzart") = aktLizenzGesamtDetail.intLizenzart
            aktRow.Item("IDINTProduktgruppe") = aktLizenzGesamtDetail.intIDProduktgruppe

            aktRow.EndEdit()
            aktDatatable.Rows.Add(aktRow)

        End If

        Try
            dbconnold.Open()
            Dim strSQLOLD As String
            strSQLOLD = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe"
            strSQLOLD = strSQLOLD & " FROM staLizenzen"
            ' The SELECT must keep IDLizenzen so the command builder can build the UPDATE, just as
            ' with staAppLizenzen.
            adapaendern = New OleDbDataAdapter(strSQLOLD, dbconnold)
            cbbook = New OleDbCommandBuilder(adapaendern)
            adapaendern.InsertCommand = cbbook.GetInsertCommand
            adapaendern.UpdateCommand = cbbook.GetUpdateCommand

            adapaendern.Update(aktDatatable)
            aktDatatable.AcceptChanges()
            dbconnold.Close()

        Catch ex As Exception
            If cbbook IsNot Nothing Then cbbook.Dispose()
            If adapaendern IsNot Nothing Then adapaendern.Dispose()
            dbconnold.Close()
            dbconnold.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            GoTo hier
        Finally

        End Try
        ' Success path only; each failure above leaves through GoTo hier with False.
        dbconnold.Dispose()
        bolReturn = True
hier:
        Return bolReturn

    End Function

    ''' <summary>
    ''' This returns CommonApplicationData\SeltaTia\Daten, for example C:\ProgramData\SeltaTia\Daten
    ''' on a current Windows system. butTab2Aktivieren_Click compares against this exact string.
    ''' </summary>
    Private Function GetStandardpfad() As String
        Dim strReturn As String = ""

        Dim strPfad As String = ""
        ' Uses the same folder lookup and suffix as butTab2Aktivieren. If either side changes, the
        ' standard path is no longer recognised there and no folders are created.
        Dim specialFolder As [System].Environment.SpecialFolder = CType([System].Enum.Parse(GetType([System].Environment.SpecialFolder), "CommonApplicationData"), [System].Environment.SpecialFolder)

        strPfad = [System].Environment.GetFolderPath(specialFolder)

        strReturn = strPfad & "\SeltaTia\Daten"


        Return strReturn

    End Function
    ''' <summary>
    ''' Set on the first activation click, before extraction, and never reset. Extraction is
    ''' therefore attempted at most once per wizard instance, even if it failed.
    ''' </summary>
    Dim bolPfadSelbstErzeugt As Boolean = False

End Class

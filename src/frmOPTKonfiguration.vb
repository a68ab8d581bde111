' Lets the user edit the proxy settings (server, user, password, domain and authentication type)
' kept in Settings.xml in the SeltaTia folder under the common application data folder. On load
' the authentication combo is bound first and the stored values are read in second, because
' reading sets SelectedValue, which needs the bound list. While loading, bolAufbau is set so the
' change handlers do not treat the filled values as user edits. After loading, each edit turns its
' control red and enables the save button. Saving checks that both password boxes match, passes
' the password through strEncrypt, writes the file and copies the entered values into global
' variables.
Imports System.Data
Imports System.IO

Public Class frmOPTKonfiguration

    Private intArt As Integer

    ''' <summary>
    ''' True only while the Load handler fills the controls, so the Changed handlers skip marking
    ''' and side effects for values set by code.
    ''' </summary>
    Private bolAufbau As Boolean

#Region "Kostruktoren"
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon

    End Sub
#End Region

#Region "Routinen"
    ''' <summary>
    ''' Fills the controls only when both the SeltaTia folder and the file exist; otherwise they
    ''' keep their defaults, such as the Anonymous selection from DropDownFill.
    ''' </summary>
    Private Sub Datenlesen()

        Try
            Dim MySettingsManager As New SeltaTia.SettingsManager

            Dim strSpecialFolder As String
            strSpecialFolder = MySettingsManager.GetSpecialFolder("CommonApplicationData")

            Dim strSettingsPath As String
            strSettingsPath = strSpecialFolder & "\SeltaTia\Settings.xml"

            If Dir(strSpecialFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then

                If ( _
                    System.IO.File.Exists(strSettingsPath) _
                    ) Then
                    Dim objSettings As New Settings

                    objSettings = MySettingsManager.Load(strSettingsPath)

                    With objSettings.PROXYParameter
                        txtSYSProxyServer.Text = .ProxyServer
                        txtSYSProxyUser.Text = .ProxyUser
                        Dim strPassword As String
                        ' An empty stored password is not sent to strDecrypt, matching
                        ' Datenschreiben, which stores an empty string instead of encrypting it.
                        strPassword = .ProxyPassword.ToString
                        If strPassword <> "" Then
                            strPassword = strDecrypt(strPassword)
                        End If
                        txtSYSProxyPassword.Text = strPassword
                        ' Copying into the confirmation box lets the match check in Datenschreiben
                        ' pass unless the user changes one of the two boxes.
                        txtSYSProxyPassword2.Text = txtSYSProxyPassword.Text
                        txtSYSProxyDomain.Text = .ProxyDomain
                        ' CLng makes the value a Long so it compares equal to the Int64 values of
                        ' the combo's ValueMember column; a boxed Short would not match, and the
                        ' combo would not select the entry.
                        cmbAuthentifizierungstyp.SelectedValue = CLng(.ProxyAuthType)
                    End With

                End If
            End If

        Catch oErr_ArgumentException As ArgumentException
            'Keine Meldung, da wenn keine Parameter, dann wird auch keine Fehlermeldung angezeigt
            'Das wird ganz einfach ignoiert
        Catch ex As Exception
            ' Only the exception type name is shown, and any controls already filled keep their
            ' values.
            MsgBox(ex.GetType.ToString)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Builds an in-memory table of six types with codes 0 to 4 and 9, then binds a view sorted by
    ''' name. The list reads Anonymous, Basic, Digest, Kerberos, Negotiate, Ntlm, while the value is
    ''' the numeric code.
    ''' </summary>
    Public Sub DropDownFill()

        Dim ds As New DataSet

        ds.Tables.Add("tabAuthType")
        ds.Tables("tabAuthType").Columns.Add("intAuthType", Type.GetType("System.Int64"))
        ds.Tables("tabAuthType").Columns.Add("strAuthType", Type.GetType("System.String"))

        Dim dr As DataRow

        dr = ds.Tables("tabAuthType").NewRow
        ' Each row is added to the table before its fields are set, and each pair of assignments
        ' is wrapped in BeginEdit and EndEdit.
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 0
        dr.Item("strAuthType") = "Anonymous"
        dr.EndEdit()

        dr = ds.Tables("tabAuthType").NewRow
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 1
        dr.Item("strAuthType") = "Basic"
        dr.EndEdit()

        dr = ds.Tables("tabAuthType").NewRow
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 2
        dr.Item("strAuthType") = "Negotiate"
        dr.EndEdit()

        dr = ds.Tables("tabAuthType").NewRow
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 3
        dr.Item("strAuthType") = "Ntlm"
        dr.EndEdit()

        dr = ds.Tables("tabAuthType").NewRow
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 4
        dr.Item("strAuthType") = "Digest"
        dr.EndEdit()

        dr = ds.Tables("tabAuthType").NewRow
        ds.Tables("tabAuthType").Rows.Add(dr)
        dr.BeginEdit()
        dr.Item("intAuthType") = 9
        dr.Item("strAuthType") = "Kerberos"
        dr.EndEdit()

        Dim dView As DataView
        dView = ds.Tables("tabAuthType").DefaultView
        dView.Sort = "strAuthType"

        cmbAuthentifizierungstyp.Items.Clear()
        cmbAuthentifizierungstyp.DataSource = dView
        cmbAuthentifizierungstyp.DisplayMember = "strAuthType"
        cmbAuthentifizierungstyp.ValueMember = "intAuthType"

        ' The Long literal matches the Int64 column, selecting Anonymous by default.
        cmbAuthentifizierungstyp.SelectedValue = 0L 'No Auth
    End Sub

    ''' <summary>
    ''' Returns True only after the file has been saved and the globals set. A password mismatch or
    ''' any exception returns False, and the caller then keeps the form open.
    ''' </summary>
    Private Function Datenschreiben() As Boolean

        Datenschreiben = False

        If txtSYSProxyPassword.Text <> txtSYSProxyPassword2.Text Then
            MsgBox("Die Passwörter sind nicht ident!", MsgBoxStyle.Critical)
            txtSYSProxyPassword.Focus()
            Exit Function
        End If

        Try

            Dim MySettingsManager As New SeltaTia.SettingsManager

            Dim strSpecialFolder As String
            strSpecialFolder = MySettingsManager.GetSpecialFolder("CommonApplicationData")

            Dim strSettingsPath As String
            strSettingsPath = strSpecialFolder & "\SeltaTia\Settings.xml"

            'Verzeichnis in Common Appdata suchen
            If Dir(strSpecialFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                'Wenn noch nicht vorhanden
                MkDir(strSpecialFolder & "\SeltaTia")
            End If

            ' A fresh Settings object is used only when no file exists yet; otherwise the loaded
            ' object is changed, so only its proxy values are replaced.
            Dim objSettings As New Settings

            If ( _
                System.IO.File.Exists(strSettingsPath) _
                ) Then

                objSettings = MySettingsManager.Load(strSettingsPath)

            End If

            With objSettings.PROXYParameter
                .ProxyServer = txtSYSProxyServer.Text
                .ProxyUser = txtSYSProxyUser.Text
                If txtSYSProxyPassword.Text <> "" Then
                    .ProxyPassword = strEncrypt(txtSYSProxyPassword.Text)
                Else
                    .ProxyPassword = ""
                End If
                .ProxyDomain = txtSYSProxyDomain.Text
                ' CShort narrows the Int64 code for storage; every listed code from 0 to 9 fits.
                .ProxyAuthType = CShort(cmbAuthentifizierungstyp.SelectedValue)
            End With

            MySettingsManager.Save(objSettings, strSettingsPath)

            'Globale Variablen sofort füllen
            strSYSProxyServer = txtSYSProxyServer.Text
            ' The globals take the password as typed, not the encrypted form written to the file.
            strSYSProxyUser = txtSYSProxyUser.Text
            strSYSProxyPassword = txtSYSProxyPassword.Text
            strSYSProxyDomain = txtSYSProxyDomain.Text
            strSYSProxyAuthType = CShort(cmbAuthentifizierungstyp.SelectedValue)

            Datenschreiben = True

        Catch ex As Exception
            MsgBox(ex.GetType.ToString)
        Finally
        End Try

    End Function

#End Region

#Region "Startup Events"
    ''' <summary>
    ''' bolAufbau wraps both calls, because setting SelectedValue and the text boxes fires the
    ''' Changed handlers.
    ''' </summary>
    Private Sub frmOPTKonfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bolAufbau = True

        Call DropDownFill()

        Call Datenlesen()

        bolAufbau = False

    End Sub
#End Region

#Region "Click Events"
    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click

        ' The form closes only on a successful save; after a failed save the message has already
        ' been shown and the entries stay editable.
        If Datenschreiben() = True Then

            Me.Close()

            Exit Sub
        End If

    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click

        Me.Close()

    End Sub
#End Region

#Region "(Text)Changed Events"
    Private Sub txtSYSProxyServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSYSProxyServer.TextChanged

        If bolAufbau = False Then
            txtSYSProxyServer.ForeColor = Color.Red
            butSchreiben.Enabled = True
            If txtSYSProxyServer.Text <> "" Then
                ' Typing a server while Anonymous (0) is selected switches to Basic (1). That
                ' change fires the combo's SelectedIndexChanged handler, which marks the combo red
                ' as well.
                If cmbAuthentifizierungstyp.SelectedValue = 0 Then
                    cmbAuthentifizierungstyp.SelectedValue = 1L
                End If
            End If

        End If

    End Sub

    Private Sub txtSYSProxyUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSYSProxyUser.TextChanged

        If bolAufbau = False Then
            txtSYSProxyUser.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub

    Private Sub txtSYSProxyPassword2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSYSProxyPassword2.TextChanged

        If bolAufbau = False Then
            txtSYSProxyPassword2.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub

    Private Sub txtSYSProxyPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSYSProxyPassword.TextChanged

        If bolAufbau = False Then
            txtSYSProxyPassword.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub

    Private Sub txtSYSProxyDomain_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSYSProxyDomain.TextChanged

        If bolAufbau = False Then
            txtSYSProxyDomain.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub

    Private Sub cmbAuthentifizierungstyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAuthentifizierungstyp.SelectedIndexChanged

        If bolAufbau = False Then
            ' sender is typed as Object, so ForeColor is resolved late-bound on the combo.
            sender.ForeColor = Color.Red
            butSchreiben.Enabled = True
            ' Choosing Anonymous clears the user, password, confirmation and domain boxes. Each
            ' cleared box then fires its own TextChanged handler and is marked red.
            If cmbAuthentifizierungstyp.SelectedValue = 0 Then
                txtSYSProxyUser.Text = ""
                txtSYSProxyPassword.Text = ""
                txtSYSProxyPassword2.Text = ""
                txtSYSProxyDomain.Text = ""
            End If

        End If

    End Sub
#End Region

End Class

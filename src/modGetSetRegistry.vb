' Reads and writes the program's database paths, proxy data, start value and update-prompt choice
' in Settings.xml in a subfolder of the common application data folder. PDF viewer options come
' from a separate DocSettings.xml in the same subfolder. Each method builds the path itself and
' loads the file through SettingsManager, then either returns values or copies them into
' program-level variables. Writers create the folder if needed, load the existing file or start
' from a new Settings object, change only their own fields and save the whole object, so untouched
' fields survive. RegOLDDatenlesen copies old values from the local machine registry into the
' file, and RegDatenlesenLetzte calls it when the folder or file is missing.
Imports Microsoft.Win32
Imports WB.Settings

Module modGetSetRegistry
    ''' <summary>
    ''' Result of RegDatenlesen: the five database path values from the settings file, plus
    ''' strMeldung, which carries the exception type and message when reading fails.
    ''' </summary>
    Structure DBPfadeDetail
        Dim strLastDB As String
        Dim strLocalDB As String
        Dim strServerDB As String
        Dim strServerDBLast As String
        Dim strOfflineDB As String
        Dim strMeldung As String
    End Structure
    ''' <summary>
    ''' Returns the database paths from Settings.xml. When the folder or file is absent, every field
    ''' stays empty and so does strMeldung, so callers can tell a missing file (empty message) from
    ''' a failed load (non-empty message). Unlike RegDatenlesenLetzte, it does not try the registry
    ''' migration.
    ''' </summary>
    Public Function RegDatenlesen() As DBPfadeDetail
        Dim strResult As New DBPfadeDetail

        strResult.strLastDB = ""
        strResult.strLocalDB = ""
        strResult.strServerDB = ""
        strResult.strServerDBLast = ""
        strResult.strOfflineDB = ""
        strResult.strMeldung = ""

        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            strResult.strLastDB = ""
            strResult.strLocalDB = ""
            strResult.strServerDB = ""
            strResult.strServerDBLast = ""
            strResult.strOfflineDB = ""
            strResult.strMeldung = ""

            ' Dir with FileAttribute.Directory returns the folder's name when it exists and an
            ' empty string otherwise, so a non-empty result means the folder is present.
            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                If System.IO.File.Exists(strDatei) Then
                    Dim SeltaTiaSettings As New Settings
                    SeltaTiaSettings = settingsManager.Load(strDatei)


                    strResult.strLastDB = SeltaTiaSettings.DBParameter.LastDB
                    strResult.strLocalDB = SeltaTiaSettings.DBParameter.LocalDB
                    strResult.strServerDB = SeltaTiaSettings.DBParameter.ServerDB
                    strResult.strServerDBLast = SeltaTiaSettings.DBParameter.ServerDBLast
                    strResult.strOfflineDB = SeltaTiaSettings.DBParameter.OfflineDB

                Else
                    strResult.strLastDB = ""
                End If
            Else
                strResult.strLastDB = ""
            End If
        Catch ex As Exception
            ' A failed load or a missing parameter group lands here, and strMeldung receives the
            ' exception type name, a space and its message, e.g. for malformed XML.
            strResult.strLastDB = ""
            strResult.strMeldung = ex.GetType.ToString() & " " & ex.Message
        Finally
        End Try
        Return strResult
    End Function
    ''' <summary>
    ''' Copies the old registry values into a fresh Settings object and saves it to Settings.xml,
    ''' replacing any file already there. Returns True only when the key exists and the save
    ''' succeeds; a missing key or any exception gives False with no message.
    ''' </summary>
    Public Function RegOLDDatenlesen() As Boolean
        Dim rgKey As RegistryKey
        Dim bolResult As Boolean = False

        Try
            rgKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\\SeltaTia", False)
            If Not rgKey Is Nothing Then

                Try
                    Dim settingsManager As New SettingsManager

                    Dim strFolder As String
                    Dim strDatei As String

                    strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
                    strDatei = strFolder & "\SeltaTia\Settings.xml"

                    If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                        MkDir(strFolder & "\SeltaTia")
                    End If
                    Dim SeltaTiaSettings As New Settings
                    ' Every field is set to empty (auth type 0) first, so a value missing from the
                    ' registry is saved as an empty string.
                    SeltaTiaSettings.DBParameter.LastDB = ""
                    SeltaTiaSettings.DBParameter.LocalDB = ""
                    SeltaTiaSettings.DBParameter.ServerDB = ""
                    SeltaTiaSettings.DBParameter.ServerDBLast = ""
                    SeltaTiaSettings.DBParameter.OfflineDB = ""
                    ' GetValue returns Nothing for a value name that does not exist, so only
                    ' present values go through ToString.
                    If Not rgKey.GetValue("LastDB") Is Nothing Then SeltaTiaSettings.DBParameter.LastDB = rgKey.GetValue("LastDB").ToString
                    If Not rgKey.GetValue("LocalDB") Is Nothing Then SeltaTiaSettings.DBParameter.LocalDB = rgKey.GetValue("LocalDB").ToString
                    If Not rgKey.GetValue("ServerDB") Is Nothing Then SeltaTiaSettings.DBParameter.ServerDB = rgKey.GetValue("ServerDB").ToString
                    If Not rgKey.GetValue("ServerDBLast") Is Nothing Then SeltaTiaSettings.DBParameter.ServerDBLast = rgKey.GetValue("ServerDBLast").ToString
                    If Not rgKey.GetValue("OfflineDB") Is Nothing Then SeltaTiaSettings.DBParameter.OfflineDB = rgKey.GetValue("OfflineDB").ToString

                    SeltaTiaSettings.PROXYParameter.ProxyServer = ""
                    SeltaTiaSettings.PROXYParameter.ProxyUser = ""
                    SeltaTiaSettings.PROXYParameter.ProxyPassword = ""
                    SeltaTiaSettings.PROXYParameter.ProxyDomain = ""
                    ' ProxyAuthType has no registry counterpart here and is always saved as 0.
                    SeltaTiaSettings.PROXYParameter.ProxyAuthType = 0
                    If Not rgKey.GetValue("ProxyServer") Is Nothing Then SeltaTiaSettings.PROXYParameter.ProxyServer = rgKey.GetValue("ProxyServer").ToString
                    If Not rgKey.GetValue("ProxyUser") Is Nothing Then SeltaTiaSettings.PROXYParameter.ProxyUser = rgKey.GetValue("ProxyUser").ToString
                    ' The password is copied as stored in the registry; GetProxydaten later passes
                    ' a non-empty stored password through strDecrypt.
                    If Not rgKey.GetValue("ProxyPassword") Is Nothing Then SeltaTiaSettings.PROXYParameter.ProxyPassword = rgKey.GetValue("ProxyPassword").ToString
                    If Not rgKey.GetValue("ProxyDomain") Is Nothing Then SeltaTiaSettings.PROXYParameter.ProxyDomain = rgKey.GetValue("ProxyDomain").ToString

                    SeltaTiaSettings.ALLGEMEIN.Start = ""
                    SeltaTiaSettings.ALLGEMEIN.UpdateRemember = ""
                    If Not rgKey.GetValue("Start") Is Nothing Then SeltaTiaSettings.ALLGEMEIN.Start = rgKey.GetValue("Start").ToString
                    If Not rgKey.GetValue("UpdateRemember") Is Nothing Then SeltaTiaSettings.ALLGEMEIN.UpdateRemember = rgKey.GetValue("UpdateRemember").ToString
                    settingsManager.Save(SeltaTiaSettings, strDatei)
                    bolResult = True
                Catch ex As Exception
                End Try
                ' Close comes after the inner Try, so the key is released whether the migration
                ' succeeded or failed.
                rgKey.Close()
            End If
        Catch ex As Exception
        End Try
        Return bolResult
    End Function
    ''' <summary>
    ''' Returns the last used database path and sets bolSYSDBPfadIsLocal to True when it equals the
    ''' local path; nothing here sets the flag back to False. If the folder or file is missing, it
    ''' runs the registry migration and reads again; otherwise, and on any exception, it returns an
    ''' empty string.
    ''' </summary>
    Public Function RegDatenlesenLetzte() As String
        Dim strResult As String = ""
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"
            ' Each pass leaves at Exit While unless a migration succeeded. Continue While then
            ' repeats the check, which now finds the Settings.xml that RegOLDDatenlesen has just
            ' saved.
            While True
                If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                    If System.IO.File.Exists(strDatei) Then
                        Dim SeltaTiaSettings As New Settings
                        SeltaTiaSettings = settingsManager.Load(strDatei)

                        strResult = SeltaTiaSettings.DBParameter.LastDB
                        ' E.g. LocalDB and LastDB both set to the same path string mark the
                        ' current database as the local one.
                        If SeltaTiaSettings.DBParameter.LocalDB = SeltaTiaSettings.DBParameter.LastDB Then
                            bolSYSDBPfadIsLocal = True
                        End If
                    Else
                        If RegOLDDatenlesen() Then
                            'nochmal aufrufen, danach ist datei vorhanden
                            Continue While
                        End If


                        strResult = ""
                    End If
                Else
                    If RegOLDDatenlesen() Then
                        'nochmal aufrufen, danach ist datei vorhanden
                        Continue While
                    End If
                    strResult = ""
                End If
                Exit While
            End While
        Catch ex As Exception
            strResult = ""
        Finally
        End Try
        Return strResult
    End Function
    ''' <summary>
    ''' Fills the program-level proxy variables from Settings.xml. Server, user, password and domain
    ''' are cleared first, so a missing file leaves them empty, while strSYSProxyAuthType is not
    ''' cleared and keeps its earlier value. An exception shows only its type name in a message box.
    ''' </summary>
    Public Sub GetProxydaten()
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            strSYSProxyServer = ""
            strSYSProxyUser = ""
            strSYSProxyPassword = ""
            strSYSProxyDomain = ""
            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                If System.IO.File.Exists(strDatei) Then
                    Dim SeltaTiaSettings As New Settings
                    SeltaTiaSettings = settingsManager.Load(strDatei)
                    strSYSProxyServer = SeltaTiaSettings.PROXYParameter.ProxyServer
                    strSYSProxyUser = SeltaTiaSettings.PROXYParameter.ProxyUser
                    strSYSProxyPassword = SeltaTiaSettings.PROXYParameter.ProxyPassword
                    ' Only a non-empty stored password goes through strDecrypt; an empty one stays
                    ' empty.
                    If strSYSProxyPassword <> "" Then strSYSProxyPassword = strDecrypt(strSYSProxyPassword)
                    strSYSProxyDomain = SeltaTiaSettings.PROXYParameter.ProxyDomain
                    strSYSProxyAuthType = SeltaTiaSettings.PROXYParameter.ProxyAuthType

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.GetType.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the program-level PDF viewer variables from DocSettings.xml through
    ''' PDFSettingsManager. The defaults set first (no prerendering, delayed attachment loading, no
    ''' incremental load, page caching on, continuous view) remain when the folder or file is
    ''' missing.
    ''' </summary>
    Public Sub GetPDFEinstellungen()
        Try
            Dim settingsManager As New PDFSettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\DocSettings.xml"

            strSYSPDFPrerenderDocumentPages = False
            strSYSPDFDelayedLoadForFileAttachments = True
            strSYSPDFIncrementalLoad = False
            strSYSPDFCacheRenderedPages = True
            strSYSPDFDisplayMode = PDFSettingsManager.DisplayMode.ContinuousView


            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                If System.IO.File.Exists(strDatei) Then
                    Dim SeltaTiaSettings As New PDFSettings
                    SeltaTiaSettings = settingsManager.Load(strDatei)
                    strSYSPDFDelayedLoadForFileAttachments = SeltaTiaSettings.PDFParameter.DelayedLoadForFileAttachments
                    strSYSPDFPrerenderDocumentPages = SeltaTiaSettings.PDFParameter.PrerenderDocumentPages
                    strSYSPDFIncrementalLoad = SeltaTiaSettings.PDFParameter.IncrementalLoad
                    strSYSPDFCacheRenderedPages = SeltaTiaSettings.PDFParameter.CacheRenderedPages
                    strSYSPDFDisplayMode = SeltaTiaSettings.PDFParameter.DisplayMode

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored start value, or an empty string when the folder or file is missing or
    ''' loading fails.
    ''' </summary>
    Public Function RegDatenlesenStart() As String
        Dim strResult As String = ""

        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                If System.IO.File.Exists(strDatei) Then
                    Dim SeltaTiaSettings As New Settings
                    SeltaTiaSettings = settingsManager.Load(strDatei)
                    strResult = SeltaTiaSettings.ALLGEMEIN.Start
                End If
            End If
        Catch ex As Exception
            strResult = ""
        End Try
        Return strResult

    End Function
    ''' <summary>
    ''' Returns the stored update-prompt choice. An empty stored value or a failed load gives "Ja",
    ''' but a missing folder or file returns an empty string instead.
    ''' </summary>
    Public Function RegDatenlesenUpdateRemember() As String
        Dim strResult As String = ""
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) <> "" Then
                If System.IO.File.Exists(strDatei) Then
                    Dim SeltaTiaSettings As New Settings
                    SeltaTiaSettings = settingsManager.Load(strDatei)
                    strResult = SeltaTiaSettings.ALLGEMEIN.UpdateRemember
                    ' E.g. a file saved by RegDatenschreibenStart alone, with no update choice,
                    ' yields "Ja" here.
                    If strResult = "" Then strResult = "Ja"
                End If
            End If
        Catch ex As Exception
            strResult = "Ja"
        End Try
        Return strResult
    End Function
    ''' <summary>
    ''' Stores strStart as the start value and keeps every other setting from the existing file. Any
    ''' exception, including a folder that cannot be created, returns False.
    ''' </summary>
    Public Function RegDatenschreibenStart(ByVal strStart As String) As Boolean
        Dim bolResult As Boolean = False
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strFolder & "\SeltaTia")
            End If
            Dim SeltaTiaSettings As New Settings
            ' Without an existing file, a new Settings object is saved, so the file then holds
            ' that object's initial values plus this one field.
            If System.IO.File.Exists(strDatei) Then SeltaTiaSettings = settingsManager.Load(strDatei)
            SeltaTiaSettings.ALLGEMEIN.Start = strStart

            settingsManager.Save(SeltaTiaSettings, strDatei)
            bolResult = True
        Catch ex As Exception
            bolResult = False
        End Try
        Return bolResult

    End Function
    ''' <summary>
    ''' Stores the Boolean as the text "Ja" (True) or "Nein" (False), the same strings
    ''' RegDatenlesenUpdateRemember returns.
    ''' </summary>
    Public Function RegDatenschreibenUpdateRemember(ByVal bolUpdateRemember As Boolean) As Boolean
        Dim bolResult As Boolean = False
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strFolder & "\SeltaTia")
            End If
            Dim SeltaTiaSettings As New Settings
            If System.IO.File.Exists(strDatei) Then SeltaTiaSettings = settingsManager.Load(strDatei)
            If bolUpdateRemember Then
                SeltaTiaSettings.ALLGEMEIN.UpdateRemember = "Ja"
            Else
                SeltaTiaSettings.ALLGEMEIN.UpdateRemember = "Nein"
            End If

            settingsManager.Save(SeltaTiaSettings, strDatei)
            bolResult = True
        Catch ex As Exception
            bolResult = False
        End Try
        Return bolResult

    End Function

    ''' <summary>
    ''' Updates only LastDB, leaving the other paths in the file as they were; failure returns False
    ''' without a message.
    ''' </summary>
    Public Function RegDatenschreibenLast(ByVal strLastDB As String) As Boolean
        Dim bolResult As Boolean = False
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strFolder & "\SeltaTia")
            End If
            Dim SeltaTiaSettings As New Settings
            If System.IO.File.Exists(strDatei) Then SeltaTiaSettings = settingsManager.Load(strDatei)
            SeltaTiaSettings.DBParameter.LastDB = strLastDB
            settingsManager.Save(SeltaTiaSettings, strDatei)
            bolResult = True
        Catch ex As Exception
            bolResult = False
        End Try
        Return bolResult
    End Function
    ''' <summary>
    ''' Overwrites all five database paths and saves. On failure it returns False and puts the
    ''' exception type and message into strMeldung, which is left untouched on success.
    ''' </summary>
    Public Function RegDatenschreiben(ByVal strLastDB As String, ByVal strLocalDB As String, ByVal strServerDB As String, ByVal strServerDBLast As String, ByVal strOfflineDB As String, ByRef strMeldung As String) As Boolean
        Dim bolResult As Boolean = False
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strFolder & "\SeltaTia")
            End If
            Dim SeltaTiaSettings As New Settings
            If System.IO.File.Exists(strDatei) Then SeltaTiaSettings = settingsManager.Load(strDatei)
            SeltaTiaSettings.DBParameter.LastDB = strLastDB
            SeltaTiaSettings.DBParameter.LocalDB = strLocalDB
            SeltaTiaSettings.DBParameter.ServerDB = strServerDB
            SeltaTiaSettings.DBParameter.ServerDBLast = strServerDBLast
            SeltaTiaSettings.DBParameter.OfflineDB = strOfflineDB


            settingsManager.Save(SeltaTiaSettings, strDatei)
            bolResult = True
        Catch ex As Exception
            strMeldung = ex.GetType.ToString & " " & ex.Message
        End Try
        Return bolResult
    End Function
    ''' <summary>
    ''' Writes LastDB in both cases, then only one group: bolLocal True sets LocalDB, and False sets
    ''' ServerDB, ServerDBLast and OfflineDB. The other group stays as stored, e.g. bolLocal False
    ''' with a new server path keeps the saved LocalDB. Errors go to strMeldung as in
    ''' RegDatenschreiben.
    ''' </summary>
    Public Function RegDatenschreibenSmall(ByVal bolLocal As Boolean, ByVal strLastDB As String, ByVal strLocalDB As String, ByVal strServerDB As String, ByVal strServerDBLast As String, ByVal strOfflineDB As String, ByRef strMeldung As String) As Boolean
        Dim bolResult As Boolean = False
        Try
            Dim settingsManager As New SettingsManager

            Dim strFolder As String
            Dim strDatei As String

            strFolder = settingsManager.GetSpecialFolder("CommonApplicationData")
            strDatei = strFolder & "\SeltaTia\Settings.xml"

            If Dir(strFolder & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strFolder & "\SeltaTia")
            End If
            Dim SeltaTiaSettings As New Settings
            If System.IO.File.Exists(strDatei) Then SeltaTiaSettings = settingsManager.Load(strDatei)
            SeltaTiaSettings.DBParameter.LastDB = strLastDB
            If bolLocal Then
                SeltaTiaSettings.DBParameter.LocalDB = strLocalDB
            Else
                SeltaTiaSettings.DBParameter.ServerDB = strServerDB
                SeltaTiaSettings.DBParameter.ServerDBLast = strServerDBLast
                SeltaTiaSettings.DBParameter.OfflineDB = strOfflineDB
            End If
            settingsManager.Save(SeltaTiaSettings, strDatei)
            bolResult = True
        Catch ex As Exception
            strMeldung = ex.GetType.ToString & " " & ex.Message
        End Try
        Return bolResult
    End Function
End Module

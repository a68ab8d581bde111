Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

Module modFileDirRights

    ''' <summary>
    ''' Grants the well-known Everyone group full control on strPath, reading the current access
    ''' rules, adding one allow rule and writing them back; returns True only when all three steps
    ''' succeed, otherwise shows the error in a message box and returns False.
    ''' </summary>
    Public Function SetAccountRights(ByVal strPath As String) As Boolean

        Dim bolAccessRights As Boolean = False

        Try

            ' Einem Dateiverzeichnis bestimmte Rechte zuweisen
            Dim sSecurity As System.Security.AccessControl.FileSecurity
            ' Only the access-rule section is loaded, so the owner and audit entries are neither
            ' read nor part of the later write.
            sSecurity = System.IO.File.GetAccessControl(strPath, System.Security.AccessControl.AccessControlSections.Access)

            ' S-1-1-0 is the well-known SID of the Everyone group; translating it to an NTAccount
            ' gives the account name in the system's language, and a SID that cannot be mapped
            ' throws into the Catch below.
            Dim account2 As New System.Security.Principal.SecurityIdentifier("S-1-1-0")
            Dim sid As NTAccount = CType(account2.Translate(GetType(NTAccount)), NTAccount)

            ' The three-argument constructor sets no inheritance or propagation flags, so this
            ' rule applies to the object at strPath itself and is not passed down to children.
            Dim accessrule As New System.Security.AccessControl.FileSystemAccessRule(sid, System.Security.AccessControl.FileSystemRights.FullControl, System.Security.AccessControl.AccessControlType.Allow)

            'Berechtigung ergänzen
            sSecurity.AddAccessRule(accessrule)

            'Was immer zuletzt geschieht: Rechte auf Datei anwenden
            System.IO.File.SetAccessControl(strPath, sSecurity)

            ' Reached only when SetAccessControl returned without an exception, so True means the
            ' new rule was written.
            bolAccessRights = True

        Catch ex As Exception
            ' Every failure ends here, including a missing path, denied access or a failed
            ' translation; the caller only sees False and the user sees the exception text.
            MessageBox.Show(ex.Message, "Berechtigungen setzen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bolAccessRights
    End Function

    ''' <summary>
    ''' Adds a rule of the given rights and type for the named account to fileName, using the same
    ''' read, modify, write-back sequence as SetAccountRights; with no Try block, exceptions go to
    ''' the caller.
    ''' </summary>
    Private Sub AddFileSecurity(ByVal fileName As String, ByVal account As String, ByVal rights As FileSystemRights, ByVal controlType As AccessControlType)

        ' Get a FileSecurity object that represents the current security settings.
        Dim fSecurity As FileSecurity = File.GetAccessControl(fileName)

        ' Add the FileSystemAccessRule to the security settings.
        Dim accessRule As New FileSystemAccessRule(account, rights, controlType)
        ' This changes only the in-memory FileSecurity copy; nothing on disk changes until
        ' SetAccessControl below.
        fSecurity.AddAccessRule(accessRule)

        ' Set the new access settings.
        File.SetAccessControl(fileName, fSecurity)

    End Sub

    ''' <summary>
    ''' Counterpart to AddFileSecurity: builds a rule with the same account, rights and type and
    ''' removes it from the file's access rules, then writes them back; the Boolean result of
    ''' RemoveAccessRule is not checked, and exceptions go to the caller.
    ''' </summary>
    Private Sub RemoveFileSecurity(ByVal fileName As String, ByVal account As String, ByVal rights As FileSystemRights, ByVal controlType As AccessControlType)

        ' Get a FileSecurity object that represents the current security settings.
        Dim fSecurity As FileSecurity = File.GetAccessControl(fileName)

        ' Remove the FileSystemAccessRule from the security settings.
        fSecurity.RemoveAccessRule(New FileSystemAccessRule(account, rights, controlType))

        ' Set the new access settings.
        File.SetAccessControl(fileName, fSecurity)

    End Sub

    ''' <summary>
    ''' Result of CheckAccountRights and input of MakeAccountRightsTable: one flag for each of the
    ''' 22 rights shown in the table, plus a success flag and a message.
    ''' </summary>
    Public Structure AccessRightsDetail
        Dim bolFullControl As Boolean
        Dim bolModify As Boolean
        Dim bolReadAndExecute As Boolean
        Dim bolListDirectory As Boolean
        Dim bolRead As Boolean
        Dim bolWrite As Boolean
        Dim bolTraverse As Boolean
        Dim bolReadAttributes As Boolean
        Dim bolReadExtendedAttributes As Boolean
        Dim bolReadData As Boolean
        Dim bolWriteData As Boolean
        Dim bolCreateFiles As Boolean
        Dim bolAppendData As Boolean
        Dim bolExecuteFile As Boolean
        Dim bolCreateDirectories As Boolean
        Dim bolWriteAttributes As Boolean
        Dim bolWriteExtendedAttributes As Boolean
        Dim bolDeleteSubdirectoriesAndFiles As Boolean
        Dim bolDelete As Boolean
        Dim bolReadPermissions As Boolean
        Dim bolChangePermissions As Boolean
        Dim bolTakeOwnership As Boolean
        ''' <summary>
        ''' Set to True only when CheckAccountRights read every access rule without an exception;
        ''' MakeAccountRightsTable does not read it.
        ''' </summary>
        Dim bolInOrdnung As Boolean
        ''' <summary>
        ''' Holds the exception message when the check failed, and an empty string otherwise.
        ''' </summary>
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' Reads the access rules of the directory strPath and sets a flag for each right that appears
    ''' in at least one allow rule, no matter which account the rule belongs to; errors are caught
    ''' and reported through bolInOrdnung and strMeldung instead of being thrown.
    ''' </summary>
    Public Function CheckAccountRights(ByVal strPath As String) As AccessRightsDetail

        Dim aktAccountRights As AccessRightsDetail
        ' Every field starts reset, and strMeldung is set to an empty string rather than left
        ' Nothing, so a caller can read it without a null check.
        aktAccountRights.bolFullControl = False
        aktAccountRights.bolModify = False
        aktAccountRights.bolReadAndExecute = False
        aktAccountRights.bolListDirectory = False
        aktAccountRights.bolRead = False
        aktAccountRights.bolWrite = False
        aktAccountRights.bolTraverse = False
        aktAccountRights.bolReadAttributes = False
        aktAccountRights.bolReadExtendedAttributes = False
        aktAccountRights.bolReadData = False
        aktAccountRights.bolWriteData = False
        aktAccountRights.bolCreateFiles = False
        aktAccountRights.bolAppendData = False
        aktAccountRights.bolExecuteFile = False
        aktAccountRights.bolCreateDirectories = False
        aktAccountRights.bolWriteAttributes = False
        aktAccountRights.bolWriteExtendedAttributes = False
        aktAccountRights.bolDeleteSubdirectoriesAndFiles = False
        aktAccountRights.bolDelete = False
        aktAccountRights.bolReadPermissions = False
        aktAccountRights.bolChangePermissions = False
        aktAccountRights.bolTakeOwnership = False
        aktAccountRights.bolInOrdnung = False
        aktAccountRights.strMeldung = ""

        Try

            ' Berechtigungen abfragen
            Dim Ordner As New System.IO.DirectoryInfo(strPath)
            Dim DirSecurity As System.Security.AccessControl.DirectorySecurity

            ' strPath must name an existing directory; otherwise this throws, and the Catch leaves
            ' bolInOrdnung False.
            DirSecurity = Ordner.GetAccessControl()

            Dim ACLDacl As System.Security.AccessControl.AuthorizationRuleCollection
            Dim ACLFile As System.Security.AccessControl.FileSystemAccessRule

            ' The two True arguments include both explicit and inherited rules, and the identities
            ' come back as NTAccount names.
            ACLDacl = DirSecurity.GetAccessRules(True, True, Type.GetType("System.Security.Principal.NTAccount"))

            ' Flags are only ever switched on, so the result is the union of all allow rules over
            ' all accounts: one account with Write and another with Read gives both bolWrite and
            ' bolRead.
            For Each ACLFile In ACLDacl
                ' Deny rules are skipped, so a right that is both allowed and denied still counts
                ' as allowed here.
                If ACLFile.AccessControlType = System.Security.AccessControl.AccessControlType.Allow Then

                    ' Each test needs all bits of the right, not just one. FullControl contains
                    ' every other bit, so a single FullControl rule sets all 22 flags.
                    If (ACLFile.FileSystemRights And FileSystemRights.FullControl) = FileSystemRights.FullControl Then aktAccountRights.bolFullControl = True
                    If (ACLFile.FileSystemRights And FileSystemRights.Modify) = FileSystemRights.Modify Then aktAccountRights.bolModify = True
                    ' Example: a rule with ReadAndExecute sets this flag and also Read, ReadData,
                    ' ListDirectory, ExecuteFile, Traverse, ReadAttributes, ReadExtendedAttributes
                    ' and ReadPermissions, but none of the write or delete flags.
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadAndExecute) = FileSystemRights.ReadAndExecute Then aktAccountRights.bolReadAndExecute = True
                    ' ListDirectory and ReadData have the same value in FileSystemRights, so
                    ' testing ReadData here gives the list-directory right.
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadData) = FileSystemRights.ReadData Then aktAccountRights.bolListDirectory = True
                    If (ACLFile.FileSystemRights And FileSystemRights.Read) = FileSystemRights.Read Then aktAccountRights.bolRead = True
                    If (ACLFile.FileSystemRights And FileSystemRights.Write) = FileSystemRights.Write Then aktAccountRights.bolWrite = True
                    ' Traverse is the same bit as ExecuteFile in FileSystemRights, so one test
                    ' serves both the traverse and execute flags.
                    If (ACLFile.FileSystemRights And FileSystemRights.ExecuteFile) = FileSystemRights.ExecuteFile Then aktAccountRights.bolTraverse = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadAttributes) = FileSystemRights.ReadAttributes Then aktAccountRights.bolReadAttributes = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadExtendedAttributes) = FileSystemRights.ReadExtendedAttributes Then aktAccountRights.bolReadExtendedAttributes = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadData) = FileSystemRights.ReadData Then aktAccountRights.bolReadData = True
                    If (ACLFile.FileSystemRights And FileSystemRights.WriteData) = FileSystemRights.WriteData Then aktAccountRights.bolWriteData = True
                    ' CreateFiles shares its value with WriteData, so the create-files flag comes
                    ' from the WriteData bit.
                    If (ACLFile.FileSystemRights And FileSystemRights.WriteData) = FileSystemRights.WriteData Then aktAccountRights.bolCreateFiles = True
                    If (ACLFile.FileSystemRights And FileSystemRights.AppendData) = FileSystemRights.AppendData Then aktAccountRights.bolAppendData = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ExecuteFile) = FileSystemRights.ExecuteFile Then aktAccountRights.bolExecuteFile = True
                    ' CreateDirectories shares its value with AppendData, so the
                    ' create-directories flag comes from the AppendData bit.
                    If (ACLFile.FileSystemRights And FileSystemRights.AppendData) = FileSystemRights.AppendData Then aktAccountRights.bolCreateDirectories = True
                    If (ACLFile.FileSystemRights And FileSystemRights.WriteAttributes) = FileSystemRights.WriteAttributes Then aktAccountRights.bolWriteAttributes = True
                    If (ACLFile.FileSystemRights And FileSystemRights.WriteExtendedAttributes) = FileSystemRights.WriteExtendedAttributes Then aktAccountRights.bolWriteExtendedAttributes = True
                    If (ACLFile.FileSystemRights And FileSystemRights.DeleteSubdirectoriesAndFiles) = FileSystemRights.DeleteSubdirectoriesAndFiles Then aktAccountRights.bolDeleteSubdirectoriesAndFiles = True
                    If (ACLFile.FileSystemRights And FileSystemRights.Delete) = FileSystemRights.Delete Then aktAccountRights.bolDelete = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ReadPermissions) = FileSystemRights.ReadPermissions Then aktAccountRights.bolReadPermissions = True
                    If (ACLFile.FileSystemRights And FileSystemRights.ChangePermissions) = FileSystemRights.ChangePermissions Then aktAccountRights.bolChangePermissions = True
                    If (ACLFile.FileSystemRights And FileSystemRights.TakeOwnership) = FileSystemRights.TakeOwnership Then aktAccountRights.bolTakeOwnership = True
                End If
                aktAccountRights.strMeldung = ""
            Next
            ' Set only after the whole loop has run, so it stays False whenever GetAccessControl
            ' or GetAccessRules throws.
            aktAccountRights.bolInOrdnung = True

        Catch ex As Exception
            ' Flags already set before the exception stay as they are, so callers must check
            ' bolInOrdnung before trusting them.
            aktAccountRights.strMeldung = ex.Message
        End Try

        Return aktAccountRights
    End Function

    ''' <summary>
    ''' Fills dtAktDaten with one row for each of the 22 flags, in a fixed order, each with a German
    ''' label and a pair of Zulassen and Verweigern checkboxes; bolInOrdnung and strMeldung are not
    ''' shown, so a failed check gives rows that show every right as denied.
    ''' </summary>
    Public Sub MakeAccountRightsTable(aktAccountRights As AccessRightsDetail, ByRef dtAktDaten As DataTable)

        ' Columns.Add throws if a column with this name already exists, so the table passed in
        ' must not have these three columns yet; call this once per fresh table.
        dtAktDaten.Columns.Add("Berechtigungen", Type.GetType("System.String"))
        dtAktDaten.Columns.Add("Zulassen", Type.GetType("System.Boolean"))
        dtAktDaten.Columns.Add("Verweigern", Type.GetType("System.Boolean"))

        Dim newRow As DataRow

        ' Each block follows the same pattern: a detached row from NewRow, values set inside
        ' BeginEdit and EndEdit, then attached with Rows.Add so the rows appear in the order the
        ' blocks run.
        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Vollzugriff"
        If aktAccountRights.bolFullControl = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            ' Verweigern is simply the inverse of Zulassen: a right that no allow rule grants is
            ' shown as denied, whether or not a real deny entry exists.
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Ändern"
        If aktAccountRights.bolModify = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Lesen, Ausführen"
        If aktAccountRights.bolReadAndExecute = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        ' This label belongs to bolListDirectory, which CheckAccountRights sets from the ReadData
        ' bit.
        newRow("Berechtigungen") = "Ordnerinhalt anzeigen"
        If aktAccountRights.bolListDirectory = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Lesen"
        If aktAccountRights.bolRead = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Schreiben"
        If aktAccountRights.bolWrite = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)


        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        ' One row covers both names of the shared ExecuteFile bit; bolExecuteFile later gets its
        ' own row from the same bit.
        newRow("Berechtigungen") = "Ordner durchsuchen / Datei ausführen"
        If aktAccountRights.bolTraverse = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Attribute (lesen)"
        If aktAccountRights.bolReadAttributes = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Erweiterte Attribute lesen"
        If aktAccountRights.bolReadExtendedAttributes = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)


        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Dateien lesen / Daten lesen"
        If aktAccountRights.bolReadData = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Dateien öffnen / Daten schreiben"
        If aktAccountRights.bolWriteData = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        ' Backed by bolCreateFiles, so this row always matches the WriteData row above it.
        newRow("Berechtigungen") = "Dateien erstellen / Daten schreiben"
        If aktAccountRights.bolCreateFiles = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Dateien öffnen / Daten anhängen"
        If aktAccountRights.bolAppendData = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Anwendungsdatei ausführen"
        If aktAccountRights.bolExecuteFile = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        ' Backed by bolCreateDirectories, so this row always matches the AppendData row above it.
        newRow("Berechtigungen") = "Ordner erstellen / Daten anhängen"
        If aktAccountRights.bolCreateDirectories = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Attribute (schreiben)"
        If aktAccountRights.bolWriteAttributes = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Erweiterte Attribute schreiben"
        If aktAccountRights.bolWriteExtendedAttributes = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Unterordner und Dateien löschen"
        If aktAccountRights.bolDeleteSubdirectoriesAndFiles = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Löschen"
        If aktAccountRights.bolDelete = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Berechtigungen (lesen)"
        If aktAccountRights.bolReadPermissions = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        newRow("Berechtigungen") = "Berechtigungen (ändern)"
        If aktAccountRights.bolChangePermissions = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

        newRow = dtAktDaten.NewRow
        newRow.BeginEdit()
        ' Last of the 22 rows; a new flag in AccessRightsDetail needs its own block here to appear
        ' in the table.
        newRow("Berechtigungen") = "Besitz (übernehmen)"
        If aktAccountRights.bolTakeOwnership = True Then
            newRow("Zulassen") = True
            newRow("Verweigern") = False
        Else
            newRow("Zulassen") = False
            newRow("Verweigern") = True
        End If
        newRow.EndEdit()
        dtAktDaten.Rows.Add(newRow)

    End Sub

End Module

Imports Microsoft.Win32

Module modOpenFile
    ''' <summary>
    ''' Starts the program registered under HKEY_CLASSES_ROOT for the file's extension. An empty
    ''' name, a quote in the name or any failed lookup returns silently.
    ''' </summary>
    Public Sub MakeFileOpen(ByVal strFile As String)

        Dim FileDescription As String      'Dateityp: Hier INTERNET SHORTCUT
        Dim Pos As Integer                 'Hier werden Positionen gespeichert
        Dim hRoot As RegistryKey           'Registry Speicherort 1
        Dim hSub As RegistryKey            'Registry Speicherort 2
        Dim KeyValue As String             'Inhalt des Registry Speicherort 1
        Dim Extension As String

        If strFile = "" Then Return
        ' Anführungszeichen im Dateinamen nicht zulassen
        If InStr(strFile, Chr(34)) > 0 Then Return

        ' Die Pos-Variable enthält die Position des Punkts
        ' als prospektiver Kandidat für die Extension Position
        Pos = InStrRev(strFile, ".")
        ' Nur gibt es Probleme bei Dateinamen ohne Extension
        ' Daher muß die Position des Punktes noch mal dort geprüft werden

        Try
            ' Extension keeps the dot, so "a.pdf" gives ".pdf", which matches the key name. With
            ' no dot Pos is 0, Mid$ throws and nothing opens.
            Extension = Mid$(strFile, Pos)
        Catch ex As Exception
            Return
        End Try

        hRoot = Registry.ClassesRoot

        'Auslesen aus dem Registry:
        Try
            hSub = hRoot.OpenSubKey(Extension)
            'erwartet z.B. INTERNET.SHORTCUT
            FileDescription = hSub.GetValue(Nothing)
            hSub.Close()
        Catch
            Return
        End Try

        Try
            hSub = hRoot.OpenSubKey(FileDescription & "\shell\open\command")
            'Z.B. C:\programme\Explorer.exe "%1"

            KeyValue = hSub.GetValue(Nothing)
            'exe from keyvalue
            hSub.Close()
        Catch
            Return
        End Try

        ' Wenn der Wert des Suchstrings %1 suchen:
        Pos = InStr(1, KeyValue, "%1")
        ' A command such as "app.exe" /n "%1" is cut before %1, and then the file is appended. A
        ' quoted program keeps its quotes and options; an unquoted one is quoted as a whole.
        ' Without %1 the whole command is kept.
        If Pos > 0 Then
            ' Suchstring aus dem zuvor geholten Wert entfernen
            KeyValue = KeyValue.Substring(0, Pos - 1)
            If KeyValue.StartsWith(Chr(34)) Then
                ' only the quote that opens %1 goes
                If KeyValue.EndsWith(Chr(34)) Then KeyValue = KeyValue.Substring(0, KeyValue.Length - 1)
            Else
                ' Alle " aus dem restlichen Wert entfernen, um ...
                KeyValue = Replace(KeyValue, Chr(34), "")
                ' ... Sie anschließend an den Anfang anzufügen 
                KeyValue = Chr(34) & Trim(KeyValue) & Chr(34) & " "
            End If
        End If

        ' Extrahierten Wert aus der Registry um die zu öffnende Datei ergänzen 
        ' Es wird nur Pfad und Dateiname beim aufruf für das Programm angehangen
        KeyValue = KeyValue & " " & Chr(34) & strFile & Chr(34)

        ' Returns at once without waiting for the started program to exit.
        Shell(KeyValue, AppWinStyle.NormalFocus, False, -1)

    End Sub

End Module

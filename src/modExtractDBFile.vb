Imports System
Imports System.Resources
Imports System.Reflection
Imports System.IO
Imports System.Windows.Forms

Module modExtractDBFile

    ''' <summary>
    ''' Writes the embedded resource chosen by name to the file strFilename in strPath, replacing
    ''' any file already there. Returns True after a successful write. Errors are shown in a message
    ''' box and give False.
    ''' </summary>
    Public Function MakeExtractDB(ByVal strResourceName As String, ByVal strPath As String, ByVal strFilename As String) As Boolean
        Dim buchRet As Boolean = False

        Try

            If File.Exists(Path.Combine(strPath, strFilename)) Then
                File.Delete(Path.Combine(strPath, strFilename))
            End If

            Select Case strResourceName
                Case "MISALOR2"
                    ' The resource bytes are copied whole into the new file by WriteTo. The nested
                    ' Using blocks close both streams even if the write throws.
                    Using output As MemoryStream = New MemoryStream(My.Resources.MISALOR2)
                        Using fileStream As FileStream = New FileStream(Path.Combine(strPath, strFilename), FileMode.Create)
                            output.WriteTo(fileStream)
                        End Using
                    End Using
                Case "FGSVIG"
                    Using output As MemoryStream = New MemoryStream(My.Resources.FGSVIG)
                        Using fileStream As FileStream = New FileStream(Path.Combine(strPath, strFilename), FileMode.Create)
                            output.WriteTo(fileStream)
                        End Using
                    End Using
                Case "FGSVIS"
                    Using output As MemoryStream = New MemoryStream(My.Resources.FGSVIS)
                        Using fileStream As FileStream = New FileStream(Path.Combine(strPath, strFilename), FileMode.Create)
                            output.WriteTo(fileStream)
                        End Using
                    End Using
                Case Else
                    ' Exit Function skips the Return, so the implicit result, False, comes back.
                    ' Any old file at the target path has already been deleted by this point.
                    Exit Function

            End Select

            If File.Exists(Path.Combine(strPath, strFilename)) Then buchRet = True

            buchRet = True

        Catch ex As Exception
            ' An exception leaves buchRet False. The caller sees only that Boolean, while the user
            ' sees the message.
            MessageBox.Show(ex.Message, "Info")
        End Try
        Return buchRet

    End Function '// MakeExtractDB

End Module

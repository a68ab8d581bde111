Imports System
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.IO

''' <summary>
''' Copy this class to your project and set the resource name at
''' 'Assembly.GetExecutingAssembly().GetManifestResourceStream("SeltaTia.yourEmbedded.dll")' according
''' to your project's resource name. e.g.) inserting the 'xxx.dll' under Dir then make it "Dir.xxx.dll".
''' </summary>
''' <remarks></remarks>
Public Class EmbeddedAssembly

    Shared dic As Dictionary(Of String, Assembly) = Nothing

    ''' <summary>
    ''' embeddedResource is the full manifest name, namespace then folders then file, such as
    ''' "SeltaTia.Dir.xxx.dll".
    ''' </summary>
    Public Shared Sub Load(ByVal embeddedResource As String, ByVal fileName As String)
        If dic Is Nothing Then
            dic = New Dictionary(Of String, Assembly)()
        End If

        Dim ba As Byte() = Nothing
        Dim asm As [Assembly] = Nothing
        Dim curAsm As [Assembly] = [Assembly].GetExecutingAssembly()

        Using stm As Stream = curAsm.GetManifestResourceStream(embeddedResource)
            ' Either the file is not existed or it is not mark as embedded resource
            If stm Is Nothing Then
                Throw New Exception(embeddedResource + " is not found in Embedded Resources.")
            End If

            ' Get byte[] from the file from embedded resource
            ba = New Byte(stm.Length - 1) {}
            stm.Read(ba, 0, CInt(stm.Length))

            Try
                ' Any failure to load from memory falls through to the temp-file copy below.
                asm = [Assembly].Load(ba)
                dic.Add(asm.FullName, asm)
                Return
            Catch
                ' Something wrong
            End Try
        End Using

        Dim isFileOkay As Boolean = False
        Dim dllFile As String = ""

        Using crypto As New SHA1CryptoServiceProvider()
            ' Hex SHA-1 with the dashes removed, for example "0A-1B-..." becomes "0A1B...", 40
            ' characters.
            Dim curFileHash = BitConverter.ToString(crypto.ComputeHash(ba)).Replace("-", [String].Empty)
            ' GetTempPath ends with a separator, so fileName must be a bare file name.
            dllFile = Path.GetTempPath() + fileName

            'Check if the file is already existed
            If File.Exists(dllFile) Then
                Dim existFile As Byte() = File.ReadAllBytes(dllFile)
                Dim existFileHash = BitConverter.ToString(crypto.ComputeHash(existFile)).Replace("-", [String].Empty)

                'Check if the content of the file is equal to the embeded resource
                If curFileHash = existFileHash Then
                    isFileOkay = True
                Else
                    isFileOkay = False
                End If
            Else
                'Write a copy to Temp path if the file is not existed
                isFileOkay = False
            End If
        End Using
        ' The temp copy is rewritten only when absent or different, so an identical copy from an
        ' earlier run is reused.
        If Not isFileOkay Then
            File.WriteAllBytes(dllFile, ba)
        End If
        asm = [Assembly].LoadFile(dllFile)
        ' Add throws if an assembly with this full name is already stored.
        dic.Add(asm.FullName, asm)
    End Sub

    ''' <summary>
    ''' Search the Embedded Items and returns if the specific "assemblyFullName" is exist.
    ''' Call this use "[Assembly].FullName.ToString()"
    ''' </summary>
    ''' <param name="assemblyFullName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function [GetAssembly](ByVal assemblyFullName As String) As [Assembly]
        ' Returning Nothing before any Load lets the caller fall back to normal resolution.
        If dic Is Nothing OrElse dic.Count = 0 Then
            Return Nothing
        End If

        ' The key is the exact full name, including version, culture and public key token.
        If dic.ContainsKey(assemblyFullName) Then
            Return dic.Item(assemblyFullName)
        End If

        ' This will be thrown by .net because of the System.xxx is not found in the resource
        Return Nothing
    End Function
End Class

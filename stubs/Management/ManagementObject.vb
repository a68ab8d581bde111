' Stand-in for WMI (System.Management.ManagementObject), which throws NotImplementedException under
' Mono: a plain stand-in that answers the class Win32_LogicalDisk from the machine's drives
' (System.IO.DriveInfo).

Namespace Global.System.Management

    ''' <summary>
    ''' Opened by path in WMI's form, e.g. Win32_LogicalDisk='C:'. The key names the drive whose name
    ''' starts with it; DriveType gives its type in WMI's codes (the same numbers as IO.DriveType).
    ''' </summary>
    Public Class ManagementObject
        Implements IDisposable

        Private ReadOnly strPfad As String

        Public Sub New(path As String)
            strPfad = path
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Dim mtcPfad = Text.RegularExpressions.Regex.Match(strPfad, "^\s*Win32_LogicalDisk\s*=\s*['""](.*)['""]\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
                If mtcPfad.Success AndAlso propertyName.Equals("DriveType", StringComparison.OrdinalIgnoreCase) Then
                    Dim strSchluessel As String = mtcPfad.Groups(1).Value
                    For Each drvLaufwerk As IO.DriveInfo In IO.DriveInfo.GetDrives()
                        If drvLaufwerk.Name.StartsWith(strSchluessel, StringComparison.OrdinalIgnoreCase) Then
                            Return CUInt(drvLaufwerk.DriveType)
                        End If
                    Next
                End If
                Throw New ManagementException("Not found")
            End Get
        End Property

        ' Holds nothing that needs releasing.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

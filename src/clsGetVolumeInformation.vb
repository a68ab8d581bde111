Imports System.Runtime.InteropServices

''' <summary>
''' The serial number of a volume, as Windows' GetVolumeInformation gives it (a 32-bit number,
''' negative when its top bit is set). Where that call is not there (Linux under Mono), the
''' serial is taken from the file system id (statvfs f_fsid) of the volume holding the temp
''' folder, the drive both callers ask for.
''' </summary>
Public Class clsGetVolumeInformation
    Private c_VolumeSerial As Integer

    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function GetVolumeInformation(ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As System.Text.StringBuilder, ByVal nVolumeNameSize As Integer,
                                                 ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer,
                                                 ByVal lpFileSystemNameBuffer As System.Text.StringBuilder, ByVal nFileSystemNameSize As Integer) As Boolean
    End Function

    ''' <summary>
    ''' strDrive is a root such as "C:\". A drive Windows cannot read leaves the serial 0.
    ''' </summary>
    Public Sub GetInformations(ByVal strDrive As String)
        c_VolumeSerial = 0
        Try
            GetVolumeInformation(strDrive, Nothing, 0, c_VolumeSerial, 0, 0, Nothing, 0)
        Catch ex As Exception
            c_VolumeSerial = GetFileSystemID(System.IO.Path.GetTempPath())
        End Try
    End Sub

    ''' <summary>
    ''' The low 32 bits of the file system id, read as a signed number like the Windows serial.
    ''' Throws when the folder's file system cannot be read.
    ''' </summary>
    Private Shared Function GetFileSystemID(ByVal strPfad As String) As Integer
        Dim stvBuffer As Mono.Unix.Native.Statvfs
        Mono.Unix.UnixMarshal.ThrowExceptionForLastErrorIf(Mono.Unix.Native.Syscall.statvfs(strPfad, stvBuffer))
        Return BitConverter.ToInt32(BitConverter.GetBytes(stvBuffer.f_fsid), 0)
    End Function

    Public ReadOnly Property VolumeSerial() As Integer
        Get
            Return c_VolumeSerial
        End Get
    End Property

End Class

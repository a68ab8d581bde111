''' <summary>
''' Whether this computer belongs to a domain or a workgroup, and that name. A computer whose
''' host has a DNS domain counts as in that domain; otherwise it is in the workgroup named by
''' Environment.UserDomainName (the computer name where there is none).
''' </summary>
Public Class NetworkInformation

    Public Enum JoinStatus
        Unknown = 0
        Workgroup = 1
        Domain = 2
    End Enum

    Private c_Status As JoinStatus
    Private c_DomainName As String

    Public Shared ReadOnly Property LocalComputer() As NetworkInformation
        Get
            Dim objInfo As New NetworkInformation
            Dim strDomain As String = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
            If strDomain <> "" Then
                objInfo.c_Status = JoinStatus.Domain
                objInfo.c_DomainName = strDomain
            Else
                objInfo.c_Status = JoinStatus.Workgroup
                objInfo.c_DomainName = Environment.UserDomainName
            End If
            Return objInfo
        End Get
    End Property

    Public ReadOnly Property Status() As JoinStatus
        Get
            Return c_Status
        End Get
    End Property

    Public ReadOnly Property DomainName() As String
        Get
            Return c_DomainName
        End Get
    End Property

End Class

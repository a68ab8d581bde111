Module modMachineID

    ''' <summary>
    ''' This computer's ID: the serial of the volume holding the temp folder, made into a number
    ''' the way MakeAppRegistrierkey puts it into the registration key (its last 8 digits, without
    ''' sign), so it equals the intHDNrGesamt of a licence made on this computer. "" when the
    ''' serial cannot be read; the callers then end the program.
    ''' </summary>
    Public Function GetMachineID() As String
        Try
            Dim valHD As New clsGetVolumeInformation
            Dim strDrive As String = System.IO.Path.GetTempPath
            Dim strHDGesamt As String

            If strDrive.Length > 0 Then
                strDrive = strDrive.Substring(0, 1) & ":\"
            End If
            valHD.GetInformations(strDrive)

            strHDGesamt = "00000000" & Math.Abs(CType(valHD.VolumeSerial, Double))
            strHDGesamt = strHDGesamt.Substring(strHDGesamt.Length - 8, 8)
            Return CLng(strHDGesamt).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module

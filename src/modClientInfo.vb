' Collects facts about the local machine and operating system, then writes them as name/content
' rows into a DataTable the caller supplies, passing each name and value through
' strClientInfoEncrypt. Each value is read in its own Try block, so one failing lookup only swaps
' that value for a fallback such as "n.b.", and the other values are still filled. GetOSISServer
' uses the same OS-name test as the ClientOSIsServer row. The machine ID in strSYSMachineID is
' looked up when first needed and reused afterwards.
Option Strict Off
Option Explicit On
Imports SeltaTia.modCryptString
Imports SeltaTia.modGlobals
Module modClientInfo

    ''' <summary>
    ''' Returns True when the full OS name contains "SERVER" in any casing, since UCase is applied
    ''' before the search. Returns False when the name has no match or cannot be read.
    ''' </summary>
    Public Function GetOSISServer() As Boolean

        Dim TempOSName As String
        Dim fResp As Boolean = False


        TempOSName = ""
        Try
            TempOSName = My.Computer.Info.OSFullName
            If InStr(UCase(TempOSName), "SERVER") > 0 Then
                fResp = True
            End If
        Catch ex As Exception
            TempOSName = "n.b."
        End Try
        Return fResp

    End Function

    ''' <summary>
    ''' Precondition: dtInfo must already have the columns "Name" and "Inhalt", or the row
    ''' assignments throw. The method appends 14 rows in a fixed order, ending with a summary row,
    ''' and leaves any rows already in the table in place.
    ''' </summary>
    Public Sub MakeOperatingSystemInformation(ByRef dtInfo As DataTable)


        Dim tempOperatingSystemInformation As String = ""
        Dim tempDomainOrWorkgroup As String = ""
        ' Numeric code for the join state: "1" is workgroup, "2" is domain, "3" is neither, and
        ' "0" means the lookup threw.
        Dim tempDomainOrWorkgroupArt As String = "0"
        Dim tempDomainOrWorkgroupName As String = ""
        Dim tempDNSHostName As String = ""
        Dim tempLanIP As String = ""
        Dim tempOSFullName As String = ""
        Dim tempOSIsServer As String = "NEIN"
        Dim tempOSVersion As String = ""
        Dim tempProcessorCount As String = "0"
        Dim tempOSSystemDirectory As String = ""
        Dim tempClientInfo As String = ""
        Dim drNeu As DataRow


        Try
            tempOperatingSystemInformation = System.Environment.MachineName
        Catch ex As Exception
            tempOperatingSystemInformation = "n.b."
        End Try

        'Domain or Workgroup
        Try

            Dim networkInfo = NetworkInformation.LocalComputer

            ' DomainName supplies the workgroup name in the workgroup case and the domain name in
            ' the domain case. Any other status leaves the name empty.
            If networkInfo.Status = NetworkInformation.JoinStatus.Workgroup Then
                tempDomainOrWorkgroup = "Arbeitsgruppe"
                tempDomainOrWorkgroupArt = "1"
                tempDomainOrWorkgroupName = networkInfo.DomainName

            Else
                If networkInfo.Status = NetworkInformation.JoinStatus.Domain Then
                    tempDomainOrWorkgroup = "Domain"
                    tempDomainOrWorkgroupArt = "2"
                    tempDomainOrWorkgroupName = networkInfo.DomainName

                Else
                    tempDomainOrWorkgroup = "Not Defined"
                    tempDomainOrWorkgroupArt = "3"
                    tempDomainOrWorkgroupName = ""

                End If
            End If


        Catch ex As Exception

            tempDomainOrWorkgroup = "n.b."
            tempDomainOrWorkgroupArt = "0"
            tempDomainOrWorkgroupName = "n.b."
        End Try


        ' The host name and the address lookup share one Try, so a failure in either marks both as
        ' "n.b.", even when the host name was already read.
        Try
            tempDNSHostName = System.Net.Dns.GetHostName()
            Dim IPA() As System.Net.IPAddress = _
                     System.Net.Dns.GetHostAddresses(tempDNSHostName)
            Dim ip As System.Net.IPAddress
            For Each ip In IPA
                ' Joins all addresses with " | ", so two addresses A and B give "A | B". With no
                ' addresses the string stays empty.
                If tempLanIP <> "" Then
                    tempLanIP = tempLanIP & " | " & ip.ToString
                Else : tempLanIP = tempLanIP & ip.ToString
                End If
            Next ip
        Catch ex As Exception
            tempLanIP = "n.b."
            tempDNSHostName = "n.b."
        End Try
        Try
            tempOSFullName = My.Computer.Info.OSFullName
            ' Uses the same case-insensitive "SERVER" test as GetOSISServer. The flag stays "NEIN"
            ' when the name has no match or cannot be read.
            If InStr(UCase(tempOSFullName), "SERVER") > 0 Then
                tempOSIsServer = "JA"
            End If
        Catch ex As Exception
            tempOSFullName = "n.b."
        End Try
        Try
            tempOSVersion = My.Computer.Info.OSVersion
        Catch ex As Exception
            tempOSVersion = "n.b."
        End Try
        Try
            ' ProcessorCount is an Integer, and Option Strict Off lets it convert to String
            ' implicitly, so 8 becomes "8".
            tempProcessorCount = System.Environment.ProcessorCount
        Catch ex As Exception
            tempProcessorCount = "0"
        End Try
        Try
            tempOSSystemDirectory = System.Environment.SystemDirectory
        Catch ex As Exception
            ' Unlike most fallbacks here, a failure stores "0" rather than "n.b.".
            tempOSSystemDirectory = "0"
        End Try

        ' GetMachineID is called only while the shared field is empty, so later calls reuse the
        ' stored ID.
        If strSYSMachineID = "" Then
            strSYSMachineID = GetMachineID()
        End If


        drNeu = dtInfo.NewRow

        ' Every row follows the same pattern: create it, set both fields between BeginEdit and
        ' EndEdit, then add it to the table. The machine ID and software version rows are not
        ' written into the summary text.
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("IDMachine")
        drNeu("Inhalt") = strClientInfoEncrypt(strSYSMachineID)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("SWVersion")
        drNeu("Inhalt") = strClientInfoEncrypt(strSYSSeltaTiaVersion)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)


        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientRechnerName")
        drNeu("Inhalt") = strClientInfoEncrypt(tempOperatingSystemInformation)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        ' tempClientInfo collects one "Label: value" line per client row, separated by CRLF. The
        ' final summary row therefore repeats the client values as one readable block.
        tempClientInfo = tempClientInfo & "ClientRechnerName: " & tempOperatingSystemInformation & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientDoOrWo")
        drNeu("Inhalt") = strClientInfoEncrypt(tempDomainOrWorkgroup)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientDoOrWo: " & tempDomainOrWorkgroup & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientDoOrWoArt")
        drNeu("Inhalt") = strClientInfoEncrypt(tempDomainOrWorkgroupArt)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientDoOrWoArt: " & tempDomainOrWorkgroupArt & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientDoOrWoName")
        drNeu("Inhalt") = strClientInfoEncrypt(tempDomainOrWorkgroupName)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientDoOrWoName: " & tempDomainOrWorkgroupName & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientDNSHostName")
        drNeu("Inhalt") = strClientInfoEncrypt(tempDNSHostName)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientDNSHostName: " & tempDNSHostName & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientLanIP")
        drNeu("Inhalt") = strClientInfoEncrypt(tempLanIP)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientLanIP: " & tempLanIP & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientOSFullName")
        drNeu("Inhalt") = strClientInfoEncrypt(tempOSFullName)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientOSFullName: " & tempOSFullName & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientOSIsServer")
        drNeu("Inhalt") = strClientInfoEncrypt(tempOSIsServer)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientOSIsServer: " & tempOSIsServer & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientOSVersion")
        drNeu("Inhalt") = strClientInfoEncrypt(tempOSVersion)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientOSVersion: " & tempOSVersion & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientProcessorCount")
        drNeu("Inhalt") = strClientInfoEncrypt(tempProcessorCount)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        tempClientInfo = tempClientInfo & "ClientProcessorCount: " & tempProcessorCount & vbCrLf

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientSystemDirectory")
        drNeu("Inhalt") = strClientInfoEncrypt(tempOSSystemDirectory)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)
        ' No CRLF follows this last entry, so the summary ends directly with the system directory.
        tempClientInfo = tempClientInfo & "ClientSystemDirectory: " & tempOSSystemDirectory

        drNeu = dtInfo.NewRow
        drNeu.BeginEdit()
        drNeu("Name") = strClientInfoEncrypt("ClientZusammenfassung")
        drNeu("Inhalt") = strClientInfoEncrypt(tempClientInfo)
        drNeu.EndEdit()
        dtInfo.Rows.Add(drNeu)

        ' AcceptChanges marks every row in the table as unchanged, including rows that were there
        ' before the call. A later GetChanges or adapter update will therefore not treat these
        ' rows as added.
        dtInfo.AcceptChanges()

        Return
    End Sub

End Module

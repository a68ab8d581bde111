' Classifies logical drives by the DriveType value that WMI's Win32_LogicalDisk reports. Other
' routines build on this to show each drive's type, collect CD and removable drives into a
' DataTable, and test whether a folder can be written to.
Imports System.Management
Imports System.Windows.Forms
Imports System.IO
Imports System
Imports System.Data


Module modGetDriveInformation

    ''' <summary>
    ''' Values follow the codes Win32_LogicalDisk reports, so Enum.Parse below maps the number
    ''' directly.
    ''' </summary>
    Public Enum DriveType As Integer
        Unknown = 0
        NoRootDirectory = 1
        RemoveableDisk = 2
        LocalDisk = 3
        NetworkDrive = 4
        CompactDisk = 5
        RamDisk = 6
    End Enum

    Public Function GetDriveType(ByVal strDrive As String) As DriveType
        ' The first two characters give the WMI key, for example "C:" from "C:\"; a shorter name
        ' (a mount point such as "/") is taken whole.
        strDrive = "Win32_LogicalDisk='" + Left(strDrive, 2) + "'"
        Using driveTyp As New ManagementObject(strDrive)
            ' Parsing the numeric string yields the matching member, for example "5" gives
            ' CompactDisk; Using releases the WMI object.
            GetDriveType = [Enum].Parse(GetType(DriveType), driveTyp("DriveType").ToString())
        End Using
    End Function

    Public Sub MakeGetDrives()
        Dim strDrives() As String = Environment.GetLogicalDrives()
        Dim Drive As String

        For Each Drive In strDrives
            MessageBox.Show("Drive: " + Drive + vbCrLf + "Type: " + GetDriveType(Drive).ToString())
        Next
    End Sub

    Public Sub GetCDROMS(ByRef dtCDROMS As DataTable)

        Dim strDrives() As String = Environment.GetLogicalDrives()

        ' The column is added on every call, so the table passed in must not already have a Drive
        ' column.
        dtCDROMS.Columns.Add("Drive", System.Type.GetType("System.String"))

        Dim drCDROMS As DataRow
        Dim lyr_drive As String

        For Each lyr_drive In strDrives
            ' Or evaluates both sides, so WMI is queried twice per drive; only CompactDisk and
            ' RemoveableDisk drives get a row.
            If GetDriveType(lyr_drive).ToString() = "CompactDisk" Or GetDriveType(lyr_drive).ToString() = "RemoveableDisk" Then
                drCDROMS = dtCDROMS.NewRow
                drCDROMS.BeginEdit()
                drCDROMS("Drive") = lyr_drive
                drCDROMS.EndEdit()

                dtCDROMS.Rows.Add(drCDROMS)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates Test plus strZusatz plus .Log in the folder, writes to it and deletes it again; any
    ''' exception on the way, such as a missing folder or denied access, yields False.
    ''' </summary>
    Public Function CheckWriteAble(ByVal strAktPfad As String, Optional ByVal strZusatz As String = "") As Boolean

        '   ---  Test ob Daten geschrieben werden koennen
        CheckWriteAble = False
        Try

            Dim srWrite As StreamWriter
            Dim strFileName As String

            strFileName = strAktPfad & "\Test" & strZusatz & ".Log"

            If File.Exists(strFileName) = True Then
                File.Delete(strFileName)
            End If

            srWrite = File.CreateText(strFileName)

            srWrite.Write("xyz")

            srWrite.Close()

            Application.DoEvents()

            File.Delete(strFileName)

            CheckWriteAble = True

        Catch ex As Exception
            CheckWriteAble = False
        End Try
    End Function

End Module

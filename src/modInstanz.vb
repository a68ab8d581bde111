' Reports whether another process runs under this executable's name: more than one match (the
' current process included) gives True, and any failure gives False.
Imports System.Diagnostics
Imports System.IO

Module modInstanz
    Public Function MehrfachStart() As Boolean
        MehrfachStart = False
        Dim CurrentModuleName$ = Process.GetCurrentProcess.MainModule.ModuleName
        Dim allProcesses As Process()
        Dim CurrentProcessName$ = Path.GetFileNameWithoutExtension(CurrentModuleName)

        Try
            allProcesses = Process.GetProcessesByName(CurrentProcessName)
            If allProcesses.Length > 1 Then MehrfachStart = True
        Catch exc As Exception
            MehrfachStart = False
        End Try
    End Function

End Module

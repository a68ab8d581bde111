' Reads the server and client version numbers from the Version column of row 1 in vgSoftwareServer
' and vgSoftwareClient. The source is either the global read connection or a Jet database file in
' a given folder. The folder functions come in two pairs: the CDROM pair opens the file read-only
' and exclusively, and the Server pair opens it read-only with no share setting. Every function
' returns 0 when the connection cannot be opened or the value is missing; otherwise it returns the
' value converted to Double.
Imports System.Data.OleDb

Module modSoftwareart
    ''' <summary>
    ''' All six functions share this field. Each call replaces it with a new connection and closes
    ''' that connection after a successful read, so calls must not overlap.
    ''' </summary>
    Private myConn As OleDbConnection

    Public Function GetServersoftware() As Double
        GetServersoftware = 0
        myConn = New OleDbConnection(strConnectionRead)
        ' A failed Open, for example because of a Nothing or invalid connection string, ends the
        ' function with the preset 0.
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareServer"
        strQuery &= " WHERE IDSoftwareServer=1"
        myCom = New OleDbCommand(strQuery, myConn)
        ' Convert.ToString turns both a missing row (Nothing) and a null Version into an empty
        ' string, so those cases also return 0.
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        If strVersion <> "" Then GetServersoftware = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetServersoftware
    End Function

    Public Function GetClientsoftware() As Double
        GetClientsoftware = 0
        myConn = New OleDbConnection(strConnectionRead)
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareClient"
        strQuery &= " WHERE IDSoftwareClient=1"
        myCom = New OleDbCommand(strQuery, myConn)
        ' This is the same lookup as in GetServersoftware but against the client table, so one
        ' database can return two different numbers.
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        If strVersion <> "" Then GetClientsoftware = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetClientsoftware
    End Function

    ''' <summary>
    ''' strPfad is the folder holding MISALOR2.fgd, given without a trailing backslash. Share
    ''' Exclusive makes Open fail, and 0 be returned, while another process has the file open.
    ''' </summary>
    Public Function GetServersoftwareCDROM(ByVal strPfad As String) As Double
        GetServersoftwareCDROM = 0
        Dim strAktPfad As String
        strAktPfad = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Mode=Read|Share Exclusive;Data Source='" & strPfad & "\MISALOR2.fgd';"

        myConn = New OleDbConnection(strAktPfad)
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareServer"
        strQuery &= " WHERE IDSoftwareServer=1"
        myCom = New OleDbCommand(strQuery, myConn)
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        If strVersion <> "" Then GetServersoftwareCDROM = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetServersoftwareCDROM
    End Function

    Public Function GetClientsoftwareCDROM(ByVal strPfad As String) As Double
        GetClientsoftwareCDROM = 0
        Dim strAktPfad As String
        ' Uses the same exclusive read mode as GetServersoftwareCDROM, so it also returns 0 while
        ' the file is held open elsewhere.
        strAktPfad = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Mode=Read|Share Exclusive;Data Source='" & strPfad & "\MISALOR2.fgd';"

        myConn = New OleDbConnection(strAktPfad)
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareClient"
        strQuery &= " WHERE IDSoftwareClient=1"
        myCom = New OleDbCommand(strQuery, myConn)
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        If strVersion <> "" Then GetClientsoftwareCDROM = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetClientsoftwareCDROM
    End Function

    Public Function GetServersoftwareServer(ByVal strPfad As String) As Double
        GetServersoftwareServer = 0
        Dim strAktPfad As String
        ' Unlike the CDROM functions, no share mode is requested here, so the provider's default
        ' sharing applies when the file is opened.
        strAktPfad = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Mode=Read;Data Source='" & strPfad & "\MISALOR2.fgd';"

        myConn = New OleDbConnection(strAktPfad)
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareServer"
        strQuery &= " WHERE IDSoftwareServer=1"
        myCom = New OleDbCommand(strQuery, myConn)
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        If strVersion <> "" Then GetServersoftwareServer = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetServersoftwareServer
    End Function

    Public Function GetClientsoftwareServer(ByVal strPfad As String) As Double
        GetClientsoftwareServer = 0
        Dim strAktPfad As String
        ' Opens the same file as GetServersoftwareServer but reads the client version.
        strAktPfad = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Mode=Read;Data Source='" & strPfad & "\MISALOR2.fgd';"

        myConn = New OleDbConnection(strAktPfad)
        Try
            myConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Dim myCom As OleDbCommand
        Dim strQuery As String
        Dim strVersion As String

        strVersion = ""
        strQuery = "SELECT Version"
        strQuery &= " FROM vgSoftwareClient"
        strQuery &= " WHERE IDSoftwareClient=1"
        myCom = New OleDbCommand(strQuery, myConn)
        strVersion = Convert.ToString(myCom.ExecuteScalar())
        myCom.Dispose()

        ' An empty Version yields 0, which a caller cannot tell apart from a failed connection.
        If strVersion <> "" Then GetClientsoftwareServer = Convert.ToDouble(strVersion)
        myConn.Close()
        myConn.Dispose()

        Return GetClientsoftwareServer
    End Function

End Module

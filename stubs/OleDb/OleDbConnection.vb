' Stand-in for the Jet database engine (Provider Microsoft.Jet.OLEDB.4.0 through
' System.Data.OleDb), whose OleDb classes Mono does not implement. The OleDb* classes in this folder
' keep the names and the members the program calls and hand the work on to SQLite
' (Mono.Data.Sqlite): the *.fgd files are SQLite databases made from src/Schema/*.sql.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Takes the connection string in Jet's form. Data Source names the database file (backslashes
    ''' become the system's separator); Mode=Read opens it read-only; Provider, Jet OLEDB:* and
    ''' the share modes are accepted and have no effect. Like Jet, a missing file is not created.
    ''' </summary>
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private strConnectionString As String = ""
        Private strDatei As String = ""
        Friend ReadOnly conSqlite As New SqliteConnection()

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetLike))
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return strConnectionString
            End Get
            Set(value As String)
                strConnectionString = If(value, "")
                Dim csbJet As New DbConnectionStringBuilder With {.ConnectionString = strConnectionString}
                strDatei = If(csbJet.ContainsKey("Data Source"), CStr(csbJet("Data Source")), "")
                strDatei = strDatei.Replace("\"c, IO.Path.DirectorySeparatorChar)
                ' Mode holds Jet's access and share flags joined by "|", e.g. "Read|Share Exclusive".
                Dim bolNurLesen As Boolean = False
                If csbJet.ContainsKey("Mode") Then
                    For Each strModus As String In CStr(csbJet("Mode")).Split("|"c)
                        If strModus.Trim().Equals("Read", StringComparison.OrdinalIgnoreCase) Then bolNurLesen = True
                    Next
                End If
                Dim csbSqlite As New DbConnectionStringBuilder()
                csbSqlite("Data Source") = strDatei
                csbSqlite("FailIfMissing") = "True"
                If bolNurLesen Then csbSqlite("Read Only") = "True"
                conSqlite.ConnectionString = csbSqlite.ConnectionString
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return strDatei
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return conSqlite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return conSqlite.State
            End Get
        End Property

        Public Overrides Sub Open()
            conSqlite.Open()
        End Sub

        Public Overrides Sub Close()
            conSqlite.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return conSqlite.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then conSqlite.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

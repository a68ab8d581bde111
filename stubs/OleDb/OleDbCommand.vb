' Stand-in for the Jet database engine (System.Data.OleDb.OleDbCommand over Microsoft.Jet.OLEDB.4.0),
' which Mono does not implement: the command is handed on to SQLite (Mono.Data.Sqlite) with the Jet
' SQL that SQLite does not take translated, and Jet's LIKE in place of SQLite's.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Parameters are bound by position to the ? marks, as OLE DB does; their names are not used.
    ''' Dates are stored and compared as text in DatumFormat, so that they sort and compare as dates.
    ''' </summary>
    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Friend Const DatumFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private conVerbindung As OleDbConnection
        Private trnTransaktion As DbTransaction
        Private ReadOnly colParameter As New OleDbParameterCollection()
        Private cmdSqlite As SqliteCommand

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            conVerbindung = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Public Overrides Property DesignTimeVisible As Boolean

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return colParameter
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return colParameter
            End Get
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return conVerbindung
            End Get
            Set(value As DbConnection)
                conVerbindung = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return trnTransaktion
            End Get
            Set(value As DbTransaction)
                trnTransaktion = value
            End Set
        End Property

        Public Overrides Function ExecuteNonQuery() As Integer
            Return MakeSqliteCommand().ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return MakeSqliteCommand().ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return MakeSqliteCommand().ExecuteReader(behavior)
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
            If cmdSqlite IsNot Nothing Then cmdSqlite.Cancel()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso cmdSqlite IsNot Nothing Then cmdSqlite.Dispose()
            cmdSqlite = Nothing
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Builds the SQLite command for the current text and parameter values; the previous one,
        ''' whose reader the caller has finished with, is disposed.
        ''' </summary>
        Private Function MakeSqliteCommand() As SqliteCommand
            If cmdSqlite IsNot Nothing Then cmdSqlite.Dispose()
            cmdSqlite = conVerbindung.conSqlite.CreateCommand()
            cmdSqlite.CommandText = JetSqlUebersetzen(CommandText)
            cmdSqlite.CommandTimeout = CommandTimeout
            For Each prmJet As OleDbParameter In colParameter
                Dim prmSqlite As New SqliteParameter()
                prmSqlite.Value = WertFuerSqlite(prmJet.Value)
                cmdSqlite.Parameters.Add(prmSqlite)
            Next
            Return cmdSqlite
        End Function

        Private Shared Function WertFuerSqlite(objWert As Object) As Object
            If objWert Is Nothing Then Return DBNull.Value
            If TypeOf objWert Is Date Then Return CDate(objWert).ToString(DatumFormat, CultureInfo.InvariantCulture)
            Return objWert
        End Function

        ''' <summary>
        ''' Jet date literals #m/d/yyyy# (outside quoted text) become the stored text form of the date.
        ''' </summary>
        Private Shared Function JetSqlUebersetzen(strSql As String) As String
            Dim arrTeile() As String = Regex.Split(If(strSql, ""), "('(?:[^']|'')*')")
            For i As Integer = 0 To arrTeile.Length - 1 Step 2
                arrTeile(i) = Regex.Replace(arrTeile(i), "#([^#]+)#",
                    Function(m) "'" & Date.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture).ToString(DatumFormat, CultureInfo.InvariantCulture) & "'")
            Next
            Return String.Concat(arrTeile)
        End Function
    End Class

    ''' <summary>
    ''' Jet's LIKE (ANSI-92 wildcards as OLE DB uses them: %, _ and [list], [!list]), case-insensitive
    ''' for every letter, where SQLite's own is so only for ASCII and knows no [list].
    ''' </summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLike
        Inherits SqliteFunction

        Private Shared ReadOnly dicMuster As New Collections.Concurrent.ConcurrentDictionary(Of String, Regex)

        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim rgxMuster As Regex = dicMuster.GetOrAdd(Convert.ToString(args(0), CultureInfo.InvariantCulture), AddressOf MakeRegex)
            Return If(rgxMuster.IsMatch(Convert.ToString(args(1), CultureInfo.InvariantCulture)), 1, 0)
        End Function

        Private Shared Function MakeRegex(strMuster As String) As Regex
            Dim sbRegex As New Text.StringBuilder("\A")
            Dim i As Integer = 0
            While i < strMuster.Length
                Dim chZeichen As Char = strMuster(i)
                Dim intEnde As Integer = If(chZeichen = "["c AndAlso i + 2 < strMuster.Length, strMuster.IndexOf("]"c, i + 2), -1)
                If chZeichen = "%"c Then
                    sbRegex.Append(".*")
                ElseIf chZeichen = "_"c Then
                    sbRegex.Append(".")
                ElseIf intEnde > i Then
                    Dim strListe As String = strMuster.Substring(i + 1, intEnde - i - 1)
                    Dim bolNicht As Boolean = strListe.Length > 1 AndAlso strListe.StartsWith("!")
                    If bolNicht Then strListe = strListe.Substring(1)
                    sbRegex.Append(If(bolNicht, "[^", "[")).Append(Regex.Escape(strListe)).Append("]")
                    i = intEnde
                Else
                    sbRegex.Append(Regex.Escape(chZeichen.ToString()))
                End If
                i += 1
            End While
            Return New Regex(sbRegex.Append("\z").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function
    End Class

End Namespace

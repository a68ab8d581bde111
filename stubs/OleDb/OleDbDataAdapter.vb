' Stand-in for the Jet database engine (System.Data.OleDb.OleDbDataAdapter and OleDbCommandBuilder),
' which Mono does not implement: Fill and Update are those of System.Data.Common, working through
' the OleDbCommand stand-in over SQLite; the builder makes Jet-style SQL with ? parameters.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>Raised before each row is written; OleDbCommandBuilder supplies missing commands here.</summary>
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
    End Class

    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            QuotePrefix = "["
            QuoteSuffix = "]"
            DataAdapter = adapter
        End Sub

        Public Shadows Function GetInsertCommand() As OleDbCommand
            Return DirectCast(MyBase.GetInsertCommand(), OleDbCommand)
        End Function

        Public Shadows Function GetUpdateCommand() As OleDbCommand
            Return DirectCast(MyBase.GetUpdateCommand(), OleDbCommand)
        End Function

        ' The values are converted when OleDbCommand hands them on, so no type is set here.
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf BeiRowUpdating
            Else
                AddHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf BeiRowUpdating
            End If
        End Sub

        Private Sub BeiRowUpdating(sender As Object, e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

End Namespace

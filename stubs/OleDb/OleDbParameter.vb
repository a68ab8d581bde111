' Stand-in for the Jet database engine (System.Data.OleDb.OleDbParameter and its collection), which
' Mono does not implement: the values are handed on to SQLite by OleDbCommand, by position.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        ''' <summary>
        ''' DbType stays Object whatever Value holds, unlike OleDbParameter, which infers the type
        ''' from Value until one is set; OleDbCommand here hands on only Value.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly lstParameter As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim prmNeu As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            lstParameter.Add(prmNeu)
            Return prmNeu
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return lstParameter.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return lstParameter
            End Get
        End Property

        Public Overrides Function Add(value As Object) As Integer
            ' A null value is stored here as a null entry, where OleDbParameterCollection throws
            ' ArgumentNullException; a parameter already held by another collection is also
            ' accepted here, where the library throws.
            lstParameter.Add(DirectCast(value, OleDbParameter))
            Return lstParameter.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each objWert As Object In values
                Add(objWert)
            Next
        End Sub

        Public Overrides Sub Clear()
            lstParameter.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(lstParameter, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return lstParameter.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return lstParameter.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return lstParameter.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            lstParameter.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            lstParameter.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            lstParameter.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            lstParameter.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return lstParameter(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return lstParameter(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            lstParameter(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            lstParameter(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

End Namespace

''' <summary>
''' Holds two ID/Bezeichnung string pairs, one for Haupt and one for Neben. The constructor fills
''' all four values, and each property then reads or replaces its own value.
''' </summary>
Public Class clsGeaendert
    Private c_IDHaupt As String
    Private c_IDNeben As String
    Private c_BezeichnungHaupt As String
    Private c_BezeichnungNeben As String

    ''' <summary>
    ''' Parameters come in pairs, each ID followed by its Bezeichnung, which differs from the field
    ''' order above, so positional callers must follow this order.
    ''' </summary>
    Public Sub New(ByVal n_IDHaupt As String, ByVal n_BezeichnungHaupt As String, ByVal n_IDNeben As String, ByVal n_BezeichnungNeben As String)
        c_IDHaupt = n_IDHaupt
        c_BezeichnungHaupt = n_BezeichnungHaupt
        c_IDNeben = n_IDNeben
        c_BezeichnungNeben = n_BezeichnungNeben
    End Sub

    Public Property IDHaupt() As String
        Get
            Return c_IDHaupt
        End Get
        Set(value As String)
            ' Stores any value as given, including Nothing or an empty string, because nothing is
            ' validated.
            c_IDHaupt = value
        End Set
    End Property

    Public Property BezeichnungHaupt() As String
        Get
            Return c_BezeichnungHaupt
        End Get
        Set(value As String)
            c_BezeichnungHaupt = value
        End Set
    End Property

    Public Property IDNeben() As String
        Get
            Return c_IDNeben
        End Get
        Set(value As String)
            c_IDNeben = value
        End Set
    End Property

    Public Property BezeichnungNeben() As String
        Get
            Return c_BezeichnungNeben
        End Get
        Set(value As String)
            ' Overwrites the constructor's value for this instance only.
            c_BezeichnungNeben = value
        End Set
    End Property

End Class

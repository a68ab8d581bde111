''' <summary>
''' The licence data a licence dialog hands back to its caller, with Status as its outcome
''' ("" at first; the dialogs set "Close", "DBEingabe", "Erfolg", "Update", ...). All six values
''' can be reassigned after construction.
''' </summary>
Public Class clsLizenzPur
    Private c_Name As String
    Private c_Ort As String
    Private c_Lizenzkey As String
    Private c_Lizenzart As String
    Private c_IDProduktgruppe As String
    Private c_Status As String

    ''' <summary>
    ''' Lizenzart is "Einzel", "Abo" or "Server"; nothing is checked, so Nothing is stored as given.
    ''' </summary>
    Public Sub New(ByVal n_Name As String, ByVal n_Ort As String, ByVal n_Lizenzkey As String, ByVal n_Lizenzart As String, ByVal n_IDProduktgruppe As String, ByVal n_Status As String)
        c_Name = n_Name
        c_Ort = n_Ort
        c_Lizenzkey = n_Lizenzkey
        c_Lizenzart = n_Lizenzart
        c_IDProduktgruppe = n_IDProduktgruppe
        c_Status = n_Status
    End Sub

    Public Property Name() As String
        Get
            Return c_Name
        End Get
        Set(value As String)
            c_Name = value
        End Set
    End Property

    Public Property Ort() As String
        Get
            Return c_Ort
        End Get
        Set(value As String)
            c_Ort = value
        End Set
    End Property

    Public Property Lizenzkey() As String
        Get
            Return c_Lizenzkey
        End Get
        Set(value As String)
            c_Lizenzkey = value
        End Set
    End Property

    Public Property Lizenzart() As String
        Get
            Return c_Lizenzart
        End Get
        Set(value As String)
            c_Lizenzart = value
        End Set
    End Property

    Public Property IDProduktgruppe() As String
        Get
            Return c_IDProduktgruppe
        End Get
        Set(value As String)
            c_IDProduktgruppe = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return c_Status
        End Get
        Set(value As String)
            c_Status = value
        End Set
    End Property

End Class

' Stand-in for the library Infragistics4.Shared.v19.1 (Infragistics.Shared): own code, not the
' vendor's. Holds the texts a program sets in place of a control library's own texts.

Namespace Infragistics.Shared

    Public Class ResourceCustomizer
        Private ReadOnly _texte As New Dictionary(Of String, String)

        Public Sub SetCustomizedString(name As String, value As String)
            _texte(name) = value
        End Sub

        ' The text set under the name, or Nothing.
        Public Function GetCustomizedString(name As String) As String
            Dim text As String = Nothing
            _texte.TryGetValue(name, text)
            Return text
        End Function
    End Class

End Namespace

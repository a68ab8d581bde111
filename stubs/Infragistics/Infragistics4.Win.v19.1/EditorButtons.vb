' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win.UltraWinEditors): own code,
' not the vendor's. The buttons an editor shows at its side; the editor makes a Windows Forms button
' of each and raises EditorButtonClick with it.
Imports System.Collections.ObjectModel

Namespace Infragistics.Win.UltraWinEditors

    Public Class EditorButtonBase
        Public Property Appearance As Appearance
        Public Property Key As String
        Public Property Tag As Object
    End Class

    Public Class EditorButton
        Inherits EditorButtonBase

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property ButtonStyle As UIElementButtonStyle
        Public Property Width As Integer
    End Class

    Public Class EditorButtonsCollection
        Inherits Collection(Of EditorButtonBase)
        Public Event Added As EventHandler(Of EditorButtonEventArgs)

        Public Shadows Function Add(button As EditorButtonBase) As Integer
            MyBase.Add(button)
            RaiseEvent Added(Me, New EditorButtonEventArgs(button))
            Return Count - 1
        End Function
    End Class

    Public Class EditorButtonEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButtonBase

        Public Sub New(button As EditorButtonBase)
            Me.Button = button
        End Sub
    End Class

    Public Class ValidationErrorEventArgs
        Inherits EventArgs
        Public ReadOnly Property InvalidText As String
        Public Property RetainFocus As Boolean

        Public Sub New(invalidText As String)
            Me.InvalidText = invalidText
        End Sub
    End Class

End Namespace

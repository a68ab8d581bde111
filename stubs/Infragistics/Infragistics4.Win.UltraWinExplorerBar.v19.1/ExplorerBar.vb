' Stand-in for the library Infragistics4.Win.UltraWinExplorerBar.v19.1 (Infragistics.Win.UltraWinExplorerBar):
' own code, not the vendor's. The program only sets its texts and names the group event arguments.
Imports Infragistics.Shared

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Class Resources
        Public Shared ReadOnly Property Customizer As New ResourceCustomizer
    End Class

    Public Class UltraExplorerBarGroup
        Public Property Tag As Object
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs
        Public ReadOnly Property Group As UltraExplorerBarGroup

        Public Sub New(group As UltraExplorerBarGroup)
            Me.Group = group
        End Sub
    End Class

End Namespace

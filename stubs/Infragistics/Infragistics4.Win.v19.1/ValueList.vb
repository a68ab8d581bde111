' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win): own code, not the vendor's.
' The entries of an option set or combo box; the owner listens to Changed to rebuild its list.
Imports System.Collections.ObjectModel

Namespace Infragistics.Win

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    Public Class ValueListItemsCollection
        Inherits Collection(Of ValueListItem)
        Public Event Changed As EventHandler

        Public Sub AddRange(items As ValueListItem())
            For Each eintrag In items
                MyBase.InsertItem(Count, eintrag)
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ValueListItem)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

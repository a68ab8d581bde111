' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win.AppStyling.Runtime): own code,
' not the vendor's. A plain stand-in: it loads the style library (XML) it is given and keeps it;
' the stand-in controls draw in their own Windows Forms look, so no style manager takes it on.
Imports System.Xml

Namespace Infragistics.Win.AppStyling.Runtime

    Public Class ApplicationStyleLibrary
        Private ReadOnly _stile As New XmlDocument

        Public Sub Load(stream As IO.Stream)
            _stile.Load(stream)
        End Sub

        Public Sub UpdateStyleManager()
        End Sub
    End Class

End Namespace

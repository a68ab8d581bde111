''' <summary>
''' Draw filter for the Infragistics tab controls (DrawFilter): it takes over the phase in which
''' the focus rectangle is drawn and draws nothing there, so the tabs show no focus rectangle.
''' </summary>
Public Class InfragisticsNoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return Infragistics.Win.DrawPhase.BeforeDrawFocus
    End Function

    ''' <summary>
    ''' True tells the control the phase has been drawn, so it draws no focus rectangle itself.
    ''' </summary>
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Return True
    End Function

End Class

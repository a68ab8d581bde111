' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win.UltraWinTabs,
' Infragistics.Win.UltraWinScrollBar): own code, not the vendor's. Settings kept for the designer.

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabCloseButtonLocation
        [Default]
        Tab
    End Enum

    Public Enum TabCloseButtonVisibility
        [Default]
        Never
    End Enum

    Public Enum TabOrientation
        [Default]
        LeftTop
    End Enum

    Public Enum TextOrientation
        [Default]
        Horizontal
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinScrollBar

    Public Enum ScrollBarViewStyle
        [Default]
        Windows8
    End Enum

    Public Class ScrollBarLook
        Public Property ViewStyle As ScrollBarViewStyle
    End Class

End Namespace

' Stand-in for the library Infragistics4.Win.Misc.v19.1 (Infragistics.Win.Misc): own code, not the
' vendor's. Button, label, panel and splitter are the Windows Forms ones, taking on the plain parts
' of their Appearance.
Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Class UltraButton
        Inherits Button
        Private ReadOnly _appearance As New AppearanceHolder(Me)

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property

        Public WriteOnly Property BackColorInternal As Color
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property ButtonStyle As UIElementButtonStyle
        Public Property ImageSize As Size
        Public Property ShowFocusRect As Boolean = True

        Protected Overrides ReadOnly Property ShowFocusCues As Boolean
            Get
                Return ShowFocusRect AndAlso MyBase.ShowFocusCues
            End Get
        End Property

        ' Mono lays a caption out only where a whole line fits 4 px inside each edge, so a low button
        ' (the licence wizard's are 20 px high) would show none; its caption is drawn centred over the
        ' full height, as the forms align it.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ClientSize.Height - 8 >= Font.Height Then Return
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

    Public Class UltraLabel
        Inherits Label
        Private ReadOnly _appearance As New AppearanceHolder(Me)

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property

        Public WriteOnly Property BackColorInternal As Color
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property UseAppStyling As Boolean = True
    End Class

    ' A panel whose controls sit in ClientArea, which fills it.
    Public Class UltraPanel
        Inherits Panel
        Private ReadOnly _appearance As New AppearanceHolder(Me)
        Public ReadOnly Property ClientArea As New Panel With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(ClientArea)
        End Sub

        ' The client area takes the panel's size at once, also while the designer code holds the
        ' layout, so the controls anchored in it measure their distances against that size.
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            ClientArea.Size = ClientSize
        End Sub

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property
    End Class

    Public Class UltraSplitter
        Inherits Splitter
        Private ReadOnly _appearance As New AppearanceHolder(Me)

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property

        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property RestoreExtent As Integer
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
    End Class

End Namespace

' Stand-in for the library Infragistics4.Win.Misc.v19.1 (Infragistics.Win.Misc): own code, not the
' vendor's. Button, label, panel and splitter are the Windows Forms ones, taking on the plain parts
' of their Appearance.
Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Class UltraButton
        Inherits Button
        Private WithEvents _appearance As Appearance

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
                If value IsNot Nothing Then value.ApplyTo(Me)
            End Set
        End Property

        Private Sub _appearance_Changed(sender As Object, e As EventArgs) Handles _appearance.Changed
            _appearance.ApplyTo(Me)
        End Sub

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
    End Class

    Public Class UltraLabel
        Inherits Label
        Private WithEvents _appearance As Appearance

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
                If value IsNot Nothing Then value.ApplyTo(Me)
            End Set
        End Property

        Private Sub _appearance_Changed(sender As Object, e As EventArgs) Handles _appearance.Changed
            _appearance.ApplyTo(Me)
        End Sub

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
        Private WithEvents _appearance As Appearance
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
                If _appearance Is Nothing Then _appearance = New Appearance
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
                If value IsNot Nothing Then value.ApplyTo(Me)
            End Set
        End Property

        Private Sub _appearance_Changed(sender As Object, e As EventArgs) Handles _appearance.Changed
            _appearance.ApplyTo(Me)
        End Sub
    End Class

    Public Class UltraSplitter
        Inherits Splitter
        Private WithEvents _appearance As Appearance

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
                If value IsNot Nothing Then value.ApplyTo(Me)
            End Set
        End Property

        Private Sub _appearance_Changed(sender As Object, e As EventArgs) Handles _appearance.Changed
            _appearance.ApplyTo(Me)
        End Sub

        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property RestoreExtent As Integer
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
    End Class

End Namespace

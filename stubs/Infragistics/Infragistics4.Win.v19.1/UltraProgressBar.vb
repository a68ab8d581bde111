' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win.UltraWinProgressBar): own code,
' not the vendor's. A Windows Forms progress bar that draws its Text over the bar, with
' [Completed], [Range] and [Percent] filled in. Value, Maximum and Text may be set from any thread
' (the web update's worker sets them); the bar changes on its own thread.

Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
        Private _wert As Integer
        Private WithEvents _fill As Appearance

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Shadows Property Value As Integer
            Get
                Return _wert
            End Get
            Set(value As Integer)
                If InvokeRequired Then BeginInvoke(Sub() Me.Value = value) : Return
                _wert = value
                MyBase.Value = Math.Max(Minimum, Math.Min(value, Maximum))
                Invalidate()
            End Set
        End Property

        Public Shadows Property Maximum As Integer
            Get
                Return MyBase.Maximum
            End Get
            Set(value As Integer)
                If InvokeRequired Then BeginInvoke(Sub() Me.Maximum = value) : Return
                MyBase.Maximum = value
                Me.Value = _wert
            End Set
        End Property

        Public Property FillAppearance As Appearance
            Get
                Return _fill
            End Get
            Set(value As Appearance)
                _fill = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' This stub only stores the value and OnPaint never reads it, while the library uses it to
        ''' choose flat drawing.
        ''' </summary>
        Public Property UseFlatMode As DefaultableBoolean

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If InvokeRequired Then BeginInvoke(Sub() Me.Text = value) : Return
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Private Sub _fill_Changed(sender As Object, e As EventArgs) Handles _fill.Changed
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim bereich = Maximum - Minimum
            Dim anteil = If(bereich > 0, (MyBase.Value - Minimum) / bereich, 0)
            e.Graphics.Clear(SystemColors.Control)
            ' This stub draws only FillAppearance.BackColor, as one solid fill, while the
            ' library's fill appearance also applies gradients and images.
            Dim farbe = If(_fill IsNot Nothing AndAlso Not _fill.BackColor.IsEmpty, _fill.BackColor, SystemColors.Highlight)
            Using pinsel As New SolidBrush(farbe)
                e.Graphics.FillRectangle(pinsel, 0, 0, CInt(Width * anteil), Height)
            End Using
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim anzeige = Text.Replace("[Completed]", CStr(MyBase.Value - Minimum)).Replace("[Range]", CStr(bereich)).Replace("[Percent]", CStr(CInt(anteil * 100)))
            TextRenderer.DrawText(e.Graphics, anzeige, Font, ClientRectangle, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace

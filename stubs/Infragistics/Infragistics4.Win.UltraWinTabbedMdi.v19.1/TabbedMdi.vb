' Stand-in for the library Infragistics4.Win.UltraWinTabbedMdi.v19.1 (Infragistics.Win.UltraWinTabbedMdi):
' own code, not the vendor's. The MDI children stay ordinary Windows Forms MDI children; a strip above
' the MDI area holds a tab per child: a click activates it, a tab dragged and let go raises TabDropped,
' the right mouse button offers to close it.
Imports System.ComponentModel
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs

Namespace Infragistics.Win.UltraWinTabbedMdi

    Public Enum MdiClientBorderStyle
        [Default]
        None
    End Enum

    Public Enum MdiTabNavigationMode
        [Default]
        VisibleOrder
    End Enum

    Public Class Resources
        Public Shared ReadOnly Property Customizer As New ResourceCustomizer
    End Class

    Public Class MdiTab
        Public ReadOnly Property Form As Form

        Friend Sub New(form As Form)
            Me.Form = form
        End Sub
    End Class

    Public Class MdiTabDroppedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As MdiTab

        Friend Sub New(tab As MdiTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class MdiTabGroupSettings
        Public Property CloseButtonLocation As TabCloseButtonLocation
        Public Property MaxTabWidth As Integer
        Public ReadOnly Property TabAreaMargins As New Margins
    End Class

    Public Class MdiTabSettings
        Public Property ActiveTabAppearance As Appearance
        Public Property SelectedTabAppearance As Appearance
    End Class

    Public Class UltraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize
        Private _parent As Form
        Private _leiste As ToolStrip
        Private _gezogen As ToolStripButton, _start As Point

        Public Event TabDropped As EventHandler(Of MdiTabDroppedEventArgs)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property MdiParent As Form
            Get
                Return _parent
            End Get
            Set(value As Form)
                If _parent IsNot Nothing Then RemoveHandler _parent.MdiChildActivate, AddressOf Abgleichen
                _parent = value
                If value IsNot Nothing Then AddHandler value.MdiChildActivate, AddressOf Abgleichen
            End Set
        End Property

        ' One tab per MDI child, the active child's tab checked; the strip sits right above the MDI area.
        Private Sub Abgleichen(sender As Object, e As EventArgs)
            If _leiste Is Nothing Then
                Dim mdi = _parent.Controls.OfType(Of MdiClient).FirstOrDefault()
                If mdi Is Nothing Then Return
                _leiste = New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
                AddHandler mdi.ControlRemoved, AddressOf KindEntfernt
                _parent.Controls.Add(_leiste)
                _leiste.BringToFront()
                mdi.BringToFront()
            End If
            Dim kinder = _parent.MdiChildren
            For Each knopf In _leiste.Items.OfType(Of ToolStripButton).Where(Function(k) Not kinder.Contains(DirectCast(k.Tag, Form))).ToList()
                _leiste.Items.Remove(knopf)
            Next
            For Each kind In kinder
                Dim knopf = _leiste.Items.OfType(Of ToolStripButton).FirstOrDefault(Function(k) k.Tag Is kind)
                If knopf Is Nothing Then
                    knopf = New ToolStripButton(kind.Text) With {.Tag = kind}
                    AddHandler knopf.MouseDown, AddressOf Knopf_MouseDown
                    AddHandler knopf.MouseUp, AddressOf Knopf_MouseUp
                    AddHandler kind.TextChanged, Sub() knopf.Text = kind.Text
                    AddHandler kind.FormClosed, Sub() _leiste.Items.Remove(knopf)
                    _leiste.Items.Add(knopf)
                End If
                knopf.Checked = kind Is _parent.ActiveMdiChild
            Next
            _leiste.Visible = _leiste.Items.Count > 0
        End Sub

        ' Mono leaves the handlers of its MDI window manager on a child taken out of the MDI area
        ' (MdiParent = Nothing); they fail as soon as the window moves, so they go with the child.
        Private Sub KindEntfernt(sender As Object, e As ControlEventArgs)
            Dim liste = DirectCast(GetType(Component).GetProperty("Events", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(e.Control), EventHandlerList)
            For Each feld In GetType(Control).GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                Dim schluessel = feld.GetValue(Nothing)
                For Each h In If(liste(schluessel)?.GetInvocationList(), {})
                    If h.Target IsNot Nothing AndAlso h.Target.GetType().Name = "MdiWindowManager" Then liste.RemoveHandler(schluessel, h)
                Next
            Next
            AddHandler e.Control.ParentChanged, AddressOf KindZurueck
        End Sub

        ' A floated child set back (MdiParent again) comes with its top-level window, which Mono makes anew
        ' inside the MDI area only after the area has stacked its windows, that one among them (X error
        ' BadMatch; where Mono's report of it fails, as under mono --debug, Xlib stays locked and the
        ' program hangs). The window is made anew as soon as the child is in the area.
        Private Sub KindZurueck(sender As Object, e As EventArgs)
            Dim kind = DirectCast(sender, Form)
            If Not TypeOf kind.Parent Is MdiClient Then Return
            RemoveHandler kind.ParentChanged, AddressOf KindZurueck
            If kind.IsHandleCreated Then GetType(Control).GetMethod("RecreateHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kind, Nothing)
        End Sub

        Private Sub Knopf_MouseDown(sender As Object, e As MouseEventArgs)
            _gezogen = DirectCast(sender, ToolStripButton)
            _start = Cursor.Position
        End Sub

        Private Sub Knopf_MouseUp(sender As Object, e As MouseEventArgs)
            Dim knopf = _gezogen
            _gezogen = Nothing
            If knopf Is Nothing Then Return
            Dim kind = DirectCast(knopf.Tag, Form)
            Dim weg = Cursor.Position - New Size(_start)
            If Math.Abs(weg.X) > SystemInformation.DragSize.Width OrElse Math.Abs(weg.Y) > SystemInformation.DragSize.Height Then
                RaiseEvent TabDropped(Me, New MdiTabDroppedEventArgs(New MdiTab(kind)))
                Abgleichen(Nothing, Nothing)
            ElseIf e.Button = MouseButtons.Right Then
                Dim menue As New ContextMenuStrip
                menue.Items.Add(If(Resources.Customizer.GetCustomizedString("MenuItemClose"), "Close"), Nothing, Sub() kind.Close())
                menue.Show(Cursor.Position)
            Else
                kind.Activate()
            End If
        End Sub

        ' kept for the designer, not drawn
        Public Property Appearance As Appearance
        Public Property BorderColor As Color
        Public Property BorderStyle As MdiClientBorderStyle
        Public ReadOnly Property TabGroupSettings As New MdiTabGroupSettings
        Public Property TabNavigationMode As MdiTabNavigationMode
        Public ReadOnly Property TabSettings As New MdiTabSettings
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

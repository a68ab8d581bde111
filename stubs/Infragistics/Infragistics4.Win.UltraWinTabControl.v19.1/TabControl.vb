' Stand-in for the library Infragistics4.Win.UltraWinTabControl.v19.1 (Infragistics.Win.UltraWinTabControl):
' own code, not the vendor's. The tab control is the Windows Forms one: each visible UltraTab shows its
' UltraTabPageControl as a tab page, a hidden tab takes its page out, a disabled tab cannot be chosen,
' and the shared controls move onto the page shown.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabs

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        [Default]
        Flat
    End Enum

    Public Enum ViewStyle
        [Default]
        Office2007
    End Enum

    Public Class Margins
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

    Public Class UltraTab
        Friend Owner As UltraTabControl
        Private _text As String, _toolTip As String
        Private _page As UltraTabPageControl
        Private _visible As Boolean = True

        Public Property Key As String
        Public Property Tag As String
        Public Property Enabled As Boolean = True
        Public Property ClientAreaAppearance As Appearance
        ' kept for the designer, not drawn
        Public Property Appearance As Appearance
        Public Property HotTrackAppearance As Appearance
        Public Property SelectedAppearance As Appearance

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If _page IsNot Nothing Then _page.Text = value
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
                If _page IsNot Nothing Then _page.ToolTipText = value
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl
            Get
                Return _page
            End Get
            Set(value As UltraTabPageControl)
                _page = value
                value.Tab = Me
                value.Text = _text
                value.ToolTipText = _toolTip
                Owner?.Aufbauen()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Owner?.Aufbauen()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property
    End Class

    Public Class UltraTabPageControl
        Inherits TabPage
        Public Property Tab As UltraTab
            Get
                Return _tab
            End Get
            Friend Set(value As UltraTab)
                _tab = value
            End Set
        End Property
        Private _tab As UltraTab
    End Class

    ' Holds the controls of all tabs; SharedControls names those shown on every page.
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class SharedControlsCollection
        Inherits Collection(Of Control)

        Public Sub AddRange(controls As Control())
            For Each c In controls
                Add(c)
            Next
        End Sub
    End Class

    Public Class UltraTabsCollection
        Inherits Collection(Of UltraTab)
        Private ReadOnly _owner As UltraTabControl

        Friend Sub New(owner As UltraTabControl)
            _owner = owner
        End Sub

        Public Sub AddRange(tabs As UltraTab())
            For Each t In tabs
                t.Owner = _owner
                MyBase.InsertItem(Count, t)
            Next
            _owner.Aufbauen()
        End Sub

        ' The tab with this key, or at this index.
        Default Public Shadows ReadOnly Property Item(key As Object) As UltraTab
            Get
                If TypeOf key Is String Then Return Me.FirstOrDefault(Function(t) t.Key = CStr(key))
                Return MyBase.Item(CInt(key))
            End Get
        End Property
    End Class

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As UltraTab
        Public ReadOnly Property PreviousSelectedTab As UltraTab

        Public Sub New(tab As UltraTab, previousSelectedTab As UltraTab)
            Me.Tab = tab
            Me.PreviousSelectedTab = previousSelectedTab
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Private _tabs As UltraTabsCollection
        Private _selected As UltraTab
        Private _intern, _init As Boolean
        Private _tabPadding As Size

        Public Event SelectedTabChanged As EventHandler(Of SelectedTabChangedEventArgs)

        Public Sub New()
            _tabs = New UltraTabsCollection(Me)
        End Sub

        ' Pages come in through the tabs, the shared controls page through SharedControlsPage.
        Private Class Seiten
            Inherits TabControl.ControlCollection
            Private ReadOnly _owner As UltraTabControl

            Public Sub New(owner As UltraTabControl)
                MyBase.New(owner)
                _owner = owner
            End Sub

            Public Overrides Sub Add(value As Control)
                If TypeOf value Is UltraTabSharedControlsPage Then Return
                If TypeOf value Is UltraTabPageControl AndAlso Not _owner._intern Then Return
                MyBase.Add(value)
            End Sub
        End Class

        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New Seiten(Me)
        End Function

        Public ReadOnly Property Tabs As UltraTabsCollection
            Get
                Return _tabs
            End Get
        End Property

        Public ReadOnly Property SharedControls As New SharedControlsCollection
        Public Property SharedControlsPage As UltraTabSharedControlsPage

        ' Shows the pages of the visible tabs in order; the chosen tab stays if it is still shown.
        Friend Sub Aufbauen()
            If _init Then Return
            Dim soll = _tabs.Where(Function(t) t.Visible AndAlso t.TabPage IsNot Nothing).ToList()
            If Not TabPages.Cast(Of TabPage).SequenceEqual(soll.Select(Function(t) DirectCast(t.TabPage, TabPage))) Then
                _intern = True
                SuspendLayout()
                ' Focus in a page that goes would move to this control while it holds no page.
                If ContainsFocus Then Focus()
                TabPages.Clear()
                For Each t In soll
                    Dim aussehen = If(t.ClientAreaAppearance, ClientAreaAppearance)
                    aussehen?.ApplyTo(t.TabPage)
                    TabPages.Add(t.TabPage)
                Next
                ResumeLayout()
                _intern = False
            End If
            Waehle(If(_selected IsNot Nothing AndAlso _selected.Visible, _selected, _tabs.FirstOrDefault(Function(t) t.Visible AndAlso t.TabPage IsNot Nothing)))
        End Sub

        Private Sub Waehle(tab As UltraTab)
            If tab IsNot Nothing AndAlso Not tab.Visible Then Return
            Dim vorher = _intern
            _intern = True
            If tab IsNot Nothing Then MyBase.SelectedTab = tab.TabPage
            _intern = vorher
            If tab Is _selected Then Return
            Dim vorige = _selected
            _selected = tab
            If tab IsNot Nothing Then
                For Each c In SharedControls
                    tab.TabPage.Controls.Add(c)
                    c.BringToFront()
                Next
            End If
            RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(tab, vorige))
        End Sub

        Public Shadows Property SelectedTab As UltraTab
            Get
                Return _selected
            End Get
            Set(value As UltraTab)
                Waehle(value)
            End Set
        End Property

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            Dim seite = TryCast(e.TabPage, UltraTabPageControl)
            If Not _intern AndAlso seite IsNot Nothing AndAlso Not seite.Tab.Enabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim seite = TryCast(MyBase.SelectedTab, UltraTabPageControl)
            If Not _intern AndAlso seite IsNot Nothing Then Waehle(seite.Tab)
        End Sub

        Public Property TabPadding As Size
            Get
                Return _tabPadding
            End Get
            Set(value As Size)
                _tabPadding = value
                Padding = New Point(value.Width, value.Height)
            End Set
        End Property

        Public Property ClientAreaAppearance As Appearance
        Public Property DrawFilter As IUIElementDrawFilter

        ' The focus rectangle is drawn unless the draw filter takes that phase over.
        Protected Overrides ReadOnly Property ShowFocusCues As Boolean
            Get
                ' The draw filter is consulted only here, for the focus phase, with empty draw
                ' params. Infragistics instead calls it for each UI element in every phase that
                ' GetPhasesToFilter names.
                Dim p As New UIElementDrawParams
                If DrawFilter IsNot Nothing AndAlso (DrawFilter.GetPhasesToFilter(p) And DrawPhase.BeforeDrawFocus) <> 0 AndAlso
                   DrawFilter.DrawElement(DrawPhase.BeforeDrawFocus, p) Then Return False
                Return MyBase.ShowFocusCues
            End Get
        End Property

        ' kept for the designer, not drawn
        Public Shadows Property Appearance As Appearance
        Public Property HotTrackAppearance As Appearance
        Public Property SelectedTabAppearance As Appearance
        Public Property ImageSize As Size
        Public Property MinTabWidth As Integer
        Public Property ShowButtonSeparators As Boolean
        Public Property ShowTabListButton As DefaultableBoolean
        Public Property SpaceAfterTabs As DefaultableInteger
        Public Property SpaceBeforeTabs As DefaultableInteger
        Public Property Style As UltraTabControlStyle
        Public Property TabCloseButtonVisibility As TabCloseButtonVisibility
        Public Property TabOrientation As TabOrientation
        Public ReadOnly Property TabPageMargins As New Margins
        Public Property TabSize As Size
        Public Property TabsPerRow As Integer
        Public Property TextOrientation As TextOrientation
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property ViewStyle As ViewStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _init = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _init = False
            Aufbauen()
        End Sub
    End Class

End Namespace

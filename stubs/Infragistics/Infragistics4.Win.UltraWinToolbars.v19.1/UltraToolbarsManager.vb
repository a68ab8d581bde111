' Stand-in for the library Infragistics4.Win.UltraWinToolbars.v19.1 (Infragistics.Win.UltraWinToolbars):
' own code, not the vendor's. UltraToolbarsManager builds, in the top dock area of its form, a menu
' strip with one menu per ribbon tab (the tools of its groups) and below it a tool strip with the
' tools of the selected tab. Tools of one key share their SharedProps (Caption, Visible, Enabled,
' Shortcut) and the Checked state; every change shows at once. A click raises ToolClick, and so does
' the shortcut of any tool of Tools while it is enabled.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports Infragistics.Shared

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum FileMenuStyle
        [Default]
        None
    End Enum

    Public Enum MdiWindowListCommandDisplayStyle
        [Default]
        Hide
    End Enum

    Public Enum MenuAnimationStyle
        [Default]
        Slide
    End Enum

    Public Enum MenuMergeType
        [Default]
        MergeItems
    End Enum

    Public Enum RibbonToolSize
        [Default]
        ImageOnly
        Large
    End Enum

    Public Enum ToolbarStyle
        [Default]
        Office2007
        Office2013
    End Enum

    Public Class Resources
        Public Shared ReadOnly Property Customizer As New ResourceCustomizer
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase
        Friend Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    Public Class AppearancesLarge
        Public Property Appearance As Appearance
    End Class

    Public Class AppearancesSmall
        Public Property Appearance As Appearance
    End Class

    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
        Public Property MinimumSizeOnRibbon As RibbonToolSize
        Public Property PreferredSizeOnRibbon As RibbonToolSize
    End Class

    Public Class SharedProps
        Private ReadOnly _tool As ToolBase
        Private _caption As String, _visible As Boolean = True, _enabled As Boolean = True, _shortcut As Shortcut
        Public ReadOnly Property AppearancesLarge As New AppearancesLarge
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall
        ''' <summary>
        ''' MergeOrder and MergeType are only stored, and this stub merges nothing. Infragistics
        ''' merges the tools and ribbon tabs of an active MDI child's manager into those of the
        ''' parent's manager.
        ''' </summary>
        Public Property MergeOrder As Integer
        Public Property MergeType As MenuMergeType

        Friend Sub New(tool As ToolBase)
            _tool = tool
        End Sub

        Private Sub Setze(Of T)(ByRef feld As T, wert As T)
            feld = wert
            _tool.Manager?.Anwenden()
        End Sub

        Public Property Caption As String
            Get
                Return If(_caption, _tool.Key)
            End Get
            Set(value As String)
                Setze(_caption, value)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                Setze(_visible, value)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                Setze(_enabled, value)
            End Set
        End Property

        Public Property Shortcut As Shortcut
            Get
                Return _shortcut
            End Get
            Set(value As Shortcut)
                Setze(_shortcut, value)
            End Set
        End Property

        ' The image of the large or small appearance, else of the other one.
        Friend Function Bild(gross As Boolean) As Image
            Dim grosses = AppearancesLarge.Appearance?.GetImage(), kleines = AppearancesSmall.Appearance?.GetImage()
            Return If(gross, If(grosses, kleines), If(kleines, grosses))
        End Function
    End Class

    Public MustInherit Class ToolBase
        Private ReadOnly _props As SharedProps
        Public ReadOnly Property Key As String
        Public ReadOnly Property InstanceProps As New InstanceProps
        Friend Property Manager As UltraToolbarsManager

        Protected Sub New(key As String)
            Me.Key = key
            _props = New SharedProps(Me)
        End Sub

        ' The tool of the same key in the manager's Tools, whose SharedProps all its instances share.
        Friend Function Wurzel() As ToolBase
            If Manager IsNot Nothing AndAlso Manager.Tools.Contains(Key) Then Return Manager.Tools(Key)
            Return Me
        End Function

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return Wurzel()._props
            End Get
        End Property

        Public ReadOnly Property SharedPropsInternal As SharedProps
            Get
                Return SharedProps
            End Get
        End Property
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class StateButtonTool
        Inherits ToolBase
        Private _checked As Boolean
        Public ReadOnly Property OptionSetKey As String

        Public Sub New(key As String, optionSetKey As String)
            MyBase.New(key)
            Me.OptionSetKey = optionSetKey
        End Sub

        Public Property Checked As Boolean
            Get
                Return If(TryCast(Wurzel(), StateButtonTool), Me)._checked
            End Get
            Set(value As Boolean)
                Dim ziel = If(TryCast(Wurzel(), StateButtonTool), Me)
                ziel._checked = value
                Manager?.Anwenden()
            End Set
        End Property
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase
        Public ReadOnly Property Tools As New ToolsCollection
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class ListTool
        Inherits ToolBase
        Public Property DisplayCheckmark As Boolean
        Public Property MaxItemsToDisplay As Integer
        Public Property MoreItemsText As String
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class MdiWindowListTool
        Inherits ToolBase
        Public Property DisplayArrangeIconsCommand As MdiWindowListCommandDisplayStyle
        Public Property DisplayCascadeCommand As MdiWindowListCommandDisplayStyle
        Public Property DisplayCloseWindowsCommand As MdiWindowListCommandDisplayStyle
        Public Property DisplayMinimizeCommand As MdiWindowListCommandDisplayStyle
        Public Property DisplayTileHorizontalCommand As MdiWindowListCommandDisplayStyle
        Public Property DisplayTileVerticalCommand As MdiWindowListCommandDisplayStyle
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class ToolsCollection
        Inherits Collection(Of ToolBase)
        Public Sub AddRange(tools As ToolBase())
            For Each tool In tools
                Add(tool)
            Next
        End Sub
    End Class

    Public Class RootToolsCollection
        Inherits KeyedCollection(Of String, ToolBase)
        Private ReadOnly _manager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            _manager = manager
        End Sub

        Protected Overrides Function GetKeyForItem(item As ToolBase) As String
            Return item.Key
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ToolBase)
            MyBase.InsertItem(index, item)
            item.Manager = _manager
        End Sub

        Public Sub AddRange(tools As ToolBase())
            For Each tool In tools
                Add(tool)
            Next
        End Sub
    End Class

    Public Class OptionSet
        Public ReadOnly Property Key As String
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class OptionSetCollection
        Inherits Collection(Of OptionSet)
    End Class

    Public Class QuickAccessToolbar
        Public Property Visible As Boolean
    End Class

    Public Class RibbonGroup
        Private _visible As Boolean = True
        Public ReadOnly Property Key As String
        Public ReadOnly Property Tools As New ToolsCollection
        Public Property Caption As String
        Public Property MergeOrder As Integer
        Friend Property Tab As RibbonTab

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Tab?.Ribbon?.Manager.Anwenden()
            End Set
        End Property
    End Class

    Public Class RibbonGroupCollection
        Inherits KeyedCollection(Of String, RibbonGroup)
        Private ReadOnly _tab As RibbonTab

        Friend Sub New(tab As RibbonTab)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            _tab = tab
        End Sub

        Protected Overrides Function GetKeyForItem(item As RibbonGroup) As String
            Return item.Key
        End Function

        Public Sub AddRange(groups As RibbonGroup())
            For Each gruppe In groups
                gruppe.Tab = _tab
                Add(gruppe)
            Next
        End Sub
    End Class

    Public Class RibbonTab
        Private _visible As Boolean = True
        Public ReadOnly Property Key As String
        Public ReadOnly Property Groups As RibbonGroupCollection
        Public Property Caption As String
        Friend Property Ribbon As Ribbon

        Public Sub New(key As String)
            Me.Key = key
            Groups = New RibbonGroupCollection(Me)
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Ribbon?.Manager.Anwenden()
            End Set
        End Property

        ' The tab of the same key in the ribbon of the MDI parent's manager.
        Public ReadOnly Property AttachedParentTab As RibbonTab
            Get
                Dim eltern = Ribbon?.Manager.ElternManager()
                If eltern Is Nothing OrElse Not eltern.Ribbon.Tabs.Contains(Key) Then Return Nothing
                Return eltern.Ribbon.Tabs(Key)
            End Get
        End Property

        ' Every tab stays in view in the menu strip; the tab is shown.
        Public Sub BringIntoView()
            If Ribbon IsNot Nothing Then Ribbon.SelectedTab = Me
        End Sub
    End Class

    Public Class RibbonTabCollection
        Inherits KeyedCollection(Of String, RibbonTab)
        Private ReadOnly _ribbon As Ribbon

        Friend Sub New(ribbon As Ribbon)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            _ribbon = ribbon
        End Sub

        Protected Overrides Function GetKeyForItem(item As RibbonTab) As String
            Return item.Key
        End Function

        Public Sub AddRange(tabs As RibbonTab())
            For Each reiter In tabs
                reiter.Ribbon = _ribbon
                Add(reiter)
            Next
        End Sub
    End Class

    Public Class Ribbon
        Private _selected As RibbonTab
        Public ReadOnly Property Tabs As RibbonTabCollection
        ''' <summary>
        ''' The quick access toolbar and FileMenuStyle change nothing shown in this stub, while
        ''' Infragistics draws a quick access toolbar and an application menu button from them.
        ''' </summary>
        Public ReadOnly Property QuickAccessToolbar As New QuickAccessToolbar
        Public Property FileMenuStyle As FileMenuStyle
        Public Property RibbonAreaAppearance As Appearance
        Public Property Visible As Boolean
        Friend ReadOnly Property Manager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            Me.Manager = manager
            Tabs = New RibbonTabCollection(Me)
        End Sub

        Public ReadOnly Property NonInheritedRibbonTabs As RibbonTabCollection
            Get
                Return Tabs
            End Get
        End Property

        ' The tab whose tools the tool strip shows: the one set, while visible, else the first visible.
        Public Property SelectedTab As RibbonTab
            Get
                If _selected Is Nothing OrElse Not _selected.Visible OrElse Not Tabs.Contains(_selected) Then _selected = Tabs.FirstOrDefault(Function(t) t.Visible)
                Return _selected
            End Get
            Set(value As RibbonTab)
                _selected = value
                Manager.Anwenden()
            End Set
        End Property
    End Class

    Public Class UltraToolbar
        Public ReadOnly Property Key As String
        Public ReadOnly Property NonInheritedTools As New ToolsCollection
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property Text As String
        ''' <summary>
        ''' Visible is only stored, and no toolbar of Toolbars is ever built here. Infragistics
        ''' docks a visible toolbar with its tools in a dock area.
        ''' </summary>
        Public Property Visible As Boolean
        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class UltraToolbarsCollection
        Inherits Collection(Of UltraToolbar)
        Public Sub AddRange(toolbars As UltraToolbar())
            For Each leiste In toolbars
                Add(leiste)
            Next
        End Sub
    End Class

    Public Class UltraToolbarsDockArea
        Inherits Control
        Private Shared ReadOnly Seiten As DockStyle() = {DockStyle.Left, DockStyle.Right, DockStyle.Top, DockStyle.Bottom}
        Private _position As DockedPosition, _manager As UltraToolbarsManager
        Public Property InitialResizeAreaExtent As Integer

        Public Property DockedPosition As DockedPosition
            Get
                Return _position
            End Get
            Set(value As DockedPosition)
                _position = value
                Dock = Seiten(value)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return _manager
            End Get
            Set(value As UltraToolbarsManager)
                _manager?.Bereiche.Remove(Me)
                _manager = value
                _manager?.Bereiche.Add(Me)
            End Set
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize
        Public Delegate Sub ToolClickEventHandler(sender As Object, e As ToolClickEventArgs)
        Public Event ToolClick As ToolClickEventHandler

        ' One item built from a tool, or a tab or group separator, with what decides whether it shows.
        Private Class Eintrag
            Public Item As ToolStripItem, Tool As ToolBase, Tab As RibbonTab, Gruppe As RibbonGroup, ImBand As Boolean
        End Class

        Private Shared ReadOnly Alle As New List(Of UltraToolbarsManager)
        Private ReadOnly _eintraege As New List(Of Eintrag)
        Private _reiter As MenuStrip, _band As ToolStrip, _normal As Font, _fett As Font
        Friend ReadOnly Bereiche As New List(Of UltraToolbarsDockArea)

        Public ReadOnly Property Tools As RootToolsCollection
        Public ReadOnly Property Ribbon As Ribbon
        Public ReadOnly Property Toolbars As New UltraToolbarsCollection
        Public ReadOnly Property OptionSets As New OptionSetCollection
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property ImageTransparentColor As Color
        Public Property LockToolbars As Boolean
        Public Property MenuAnimationStyle As MenuAnimationStyle
        Public Property Office2007UICompatibility As Boolean
        Public Property SettingsKey As String
        Public Property ShowFullMenusDelay As Integer
        Public Property ShowMenuShadows As DefaultableBoolean
        Public Property Style As ToolbarStyle
        Public Property UseLargeImagesOnToolbar As Boolean

        Public Sub New(container As IContainer)
            Tools = New RootToolsCollection(Me)
            Ribbon = New Ribbon(Me)
            container?.Add(Me)
            Alle.Add(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Alle.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub

        ' The manager of the form that is the MDI parent of this one's form.
        Friend Function ElternManager() As UltraToolbarsManager
            Dim eltern = TryCast(DockWithinContainer, Form)?.MdiParent
            Return Alle.FirstOrDefault(Function(m) eltern IsNot Nothing AndAlso m.DockWithinContainer Is eltern)
        End Function

        Public ReadOnly Property ActiveMdiChildManager As UltraToolbarsManager
            Get
                Dim kind = TryCast(DockWithinContainer, Form)?.ActiveMdiChild
                Return Alle.FirstOrDefault(Function(m) kind IsNot Nothing AndAlso m.DockWithinContainer Is kind)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Aufbauen()
        End Sub

        ' Tab menus and the tool strip go into the top dock area, which takes their height.
        Private Sub Aufbauen()
            ' Only the dock area at Top gets items, so areas docked Left, Right or Bottom stay
            ' empty in this stub, whereas Infragistics can place toolbars in any of them.
            Dim bereich = Bereiche.FirstOrDefault(Function(b) b.DockedPosition = DockedPosition.Top)
            ' The strips are built once, at the first EndInit that finds a top dock area
            ' registered. Tabs, groups or tools added after that get no items in this stub, while
            ' Infragistics shows them as they are added.
            If bereich Is Nothing OrElse _reiter IsNot Nothing Then Return
            _reiter = New MenuStrip With {.Dock = DockStyle.Top}
            _band = New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
            _normal = _reiter.Font
            _fett = New Font(_normal, FontStyle.Bold)
            If Ribbon.RibbonAreaAppearance?.ImageBackground IsNot Nothing Then _band.BackgroundImage = Ribbon.RibbonAreaAppearance.ImageBackground
            If Ribbon.Visible Then
                For Each reiter In Ribbon.Tabs
                    Dim menue As New ToolStripMenuItem(reiter.Caption)
                    menue.DropDown.Font = _normal
                    Dim r = reiter
                    AddHandler menue.DropDownOpening, Sub() Ribbon.SelectedTab = r
                    _reiter.Items.Add(menue)
                    _eintraege.Add(New Eintrag With {.Item = menue, .Tab = reiter})
                    For Each gruppe In reiter.Groups
                        If gruppe IsNot reiter.Groups(0) Then
                            Trenner(menue.DropDownItems, reiter, gruppe, Nothing, False)
                            Trenner(_band.Items, reiter, gruppe, Nothing, True)
                        End If
                        For Each tool In gruppe.Tools
                            Hinzu(menue.DropDownItems, tool, reiter, gruppe, False)
                            Hinzu(_band.Items, tool, reiter, gruppe, True)
                        Next
                    Next
                Next
            End If
            ' The tools on no tab (e.g. only on the hidden toolbars) sit in a menu that never shows,
            ' so that their shortcuts raise ToolClick as well.
            Dim verborgen As New ToolStripMenuItem With {.Available = False}
            _reiter.Items.Add(verborgen)
            For Each tool In Tools
                If TypeOf tool IsNot PopupMenuTool AndAlso Not _eintraege.Any(Function(e) TypeOf e.Item Is ToolStripMenuItem AndAlso e.Tool?.Wurzel() Is tool) Then Hinzu(verborgen.DropDownItems, tool, Nothing, Nothing, False)
            Next
            bereich.Controls.Add(_band)
            bereich.Controls.Add(_reiter)
            Anwenden()
        End Sub

        Private Sub Trenner(liste As ToolStripItemCollection, reiter As RibbonTab, gruppe As RibbonGroup, tool As ToolBase, imBand As Boolean)
            Dim strich As New ToolStripSeparator
            liste.Add(strich)
            _eintraege.Add(New Eintrag With {.Item = strich, .Tab = reiter, .Gruppe = gruppe, .Tool = tool, .ImBand = imBand})
        End Sub

        ' A menu item (in a menu) or a button (in the tool strip) for the tool; a popup menu tool
        ' brings the tools of its menu along.
        Private Sub Hinzu(liste As ToolStripItemCollection, tool As ToolBase, reiter As RibbonTab, gruppe As RibbonGroup, imBand As Boolean)
            tool.Manager = Me
            ' List tools and MDI window list tools get no item at all in this stub. Infragistics
            ' fills them with their list items or with the open MDI child windows and their
            ' arrange commands.
            If TypeOf tool Is ListTool OrElse TypeOf tool Is MdiWindowListTool Then Return
            If tool.InstanceProps.IsFirstInGroup AndAlso liste.Count > 0 Then Trenner(liste, reiter, gruppe, tool, imBand)
            Dim item As ToolStripItem
            If Not imBand Then
                item = New ToolStripMenuItem
            ElseIf TypeOf tool Is PopupMenuTool Then
                item = New ToolStripDropDownButton
            Else
                item = New ToolStripButton
            End If
            item.Image = tool.SharedProps.Bild(imBand AndAlso (tool.InstanceProps.MinimumSizeOnRibbon = RibbonToolSize.Large OrElse tool.InstanceProps.PreferredSizeOnRibbon = RibbonToolSize.Large))
            If imBand AndAlso tool.InstanceProps.PreferredSizeOnRibbon = RibbonToolSize.ImageOnly AndAlso item.Image IsNot Nothing Then item.DisplayStyle = ToolStripItemDisplayStyle.Image
            liste.Add(item)
            _eintraege.Add(New Eintrag With {.Item = item, .Tool = tool, .Tab = reiter, .Gruppe = gruppe, .ImBand = imBand})
            If TypeOf tool Is PopupMenuTool Then
                For Each unter In DirectCast(tool.Wurzel(), PopupMenuTool).Tools
                    Hinzu(DirectCast(item, ToolStripDropDownItem).DropDownItems, unter, reiter, gruppe, False)
                Next
            Else
                AddHandler item.Click, Sub() Klick(tool)
            End If
        End Sub

        Private Sub Klick(tool As ToolBase)
            Dim wurzel = tool.Wurzel()
            ' Checked flips here without regard to OptionSetKey, whereas Infragistics unchecks the
            ' other tools of the same option set when one of them is checked.
            If TypeOf wurzel Is StateButtonTool Then DirectCast(wurzel, StateButtonTool).Checked = Not DirectCast(wurzel, StateButtonTool).Checked
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(wurzel))
        End Sub

        ' Shows what SharedProps, the tabs, the groups and the selected tab say.
        Friend Sub Anwenden()
            If _reiter Is Nothing Then Return
            Dim gewaehlt = Ribbon.SelectedTab
            For Each e In _eintraege
                Dim props = e.Tool?.SharedProps
                e.Item.Available = (e.Tab Is Nothing OrElse e.Tab.Visible) AndAlso (e.Gruppe Is Nothing OrElse e.Gruppe.Visible) AndAlso
                                   (props Is Nothing OrElse props.Visible) AndAlso (Not e.ImBand OrElse e.Tab Is gewaehlt)
                If props Is Nothing Then
                    If e.Gruppe Is Nothing Then e.Item.Font = If(e.Tab Is gewaehlt, _fett, _normal)
                    Continue For
                End If
                If TypeOf e.Item Is ToolStripSeparator Then Continue For
                e.Item.Text = props.Caption
                e.Item.ToolTipText = props.Caption.Replace("&", "")
                e.Item.Enabled = props.Enabled
                Dim menue = TryCast(e.Item, ToolStripMenuItem), knopf = TryCast(e.Item, ToolStripButton)
                Dim zustand = TryCast(e.Tool, StateButtonTool)
                If zustand IsNot Nothing AndAlso menue IsNot Nothing Then menue.Checked = zustand.Checked
                If zustand IsNot Nothing AndAlso knopf IsNot Nothing Then knopf.Checked = zustand.Checked
                If menue IsNot Nothing AndAlso menue.ShortcutKeys <> CType(props.Shortcut, Keys) Then
                    ' Mono's ToolStripManager only takes the shortcut of an item added to its menu with it
                    menue.ShortcutKeys = CType(props.Shortcut, Keys)
                    Dim liste = menue.Owner.Items, stelle = liste.IndexOf(menue)
                    liste.RemoveAt(stelle)
                    liste.Insert(stelle, menue)
                End If
            Next
            Dim bereich = _reiter.Parent
            bereich.Height = If(Not Ribbon.Visible OrElse Ribbon.Tabs.Count = 0, 0, _reiter.GetPreferredSize(Size.Empty).Height + _band.GetPreferredSize(Size.Empty).Height)
        End Sub
    End Class

End Namespace

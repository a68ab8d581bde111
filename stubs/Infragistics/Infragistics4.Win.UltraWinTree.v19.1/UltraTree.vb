' Stand-in for the library Infragistics4.Win.UltraWinTree.v19.1 (Infragistics.Win.UltraWinTree): own
' code, not the vendor's. UltraTree is a Windows Forms TreeView; its nodes carry Key, DataKey and an
' Override whose appearances (colours, font, image) are put on the node whenever they change.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTree

    Public Enum HideExpansionIndicators
        [Default]
        Never
    End Enum

    Public Enum NodeConnectorStyle
        [Default]
        None
    End Enum

    Public Enum NodeDoubleClickAction
        [Default]
        None
    End Enum

    Public Enum ShowExpansionIndicator
        [Default]
        Never
    End Enum

    Public Enum ViewStyle
        [Default]
        Grid
    End Enum

    ''' <summary>
    ''' SelectEventArgs carries no data in this stub, while the library's version describes the
    ''' selection that was made.
    ''' </summary>
    Public Class SelectEventArgs
        Inherits EventArgs
    End Class

    Public Class TreeScrollEventArgs
        Inherits EventArgs
    End Class

    Public Class Override
        Public Event Changed As EventHandler
        Private _expansion As ShowExpansionIndicator
        Public ReadOnly Property NodeAppearance As New Appearance
        Public ReadOnly Property SelectedNodeAppearance As New Appearance
        Public Property NodeDoubleClickAction As NodeDoubleClickAction

        Public Sub New()
            AddHandler NodeAppearance.Changed, AddressOf Geaendert
            AddHandler SelectedNodeAppearance.Changed, AddressOf Geaendert
        End Sub

        Private Sub Geaendert(sender As Object, e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property ShowExpansionIndicator As ShowExpansionIndicator
            Get
                Return _expansion
            End Get
            Set(value As ShowExpansionIndicator)
                _expansion = value
                Geaendert(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This stub's node inherits the Windows Forms TreeNode. The library's UltraTreeNode is not a
    ''' TreeNode, so TreeNode members used through this class exist only here.
    ''' </summary>
    Public Class UltraTreeNode
        Inherits TreeNode
        Private ReadOnly _nodes As TreeNodesCollection
        Public Property DataKey As Object
        Public ReadOnly Property Override As New Override

        Public Sub New(key As String)
            Name = key
            _nodes = New TreeNodesCollection(MyBase.Nodes)
            AddHandler Override.Changed, Sub() Anwenden()
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return Name
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return _nodes
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As UltraTreeNode
            Get
                Return TryCast(MyBase.Parent, UltraTreeNode)
            End Get
        End Property

        Public ReadOnly Property HasNodes As Boolean
            Get
                Return MyBase.Nodes.Count > 0
            End Get
        End Property

        Public ReadOnly Property IsInView As Boolean
            Get
                Return IsVisible
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return TreeView IsNot Nothing AndAlso TreeView.SelectedNode Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso TreeView IsNot Nothing Then
                    TreeView.SelectedNode = Me
                ElseIf Selected Then
                    TreeView.SelectedNode = Nothing
                End If
            End Set
        End Property

        Public Sub BringIntoView()
            EnsureVisible()
        End Sub

        ' Puts the node appearance on the node; the image of the selected appearance is the one
        ' shown while the node is selected.
        Friend Sub Anwenden()
            Dim baum = TryCast(TreeView, UltraTree)
            Dim aussehen = Override.NodeAppearance
            ForeColor = aussehen.ForeColor
            BackColor = aussehen.BackColor
            NodeFont = If(aussehen.FontData.IsSet, aussehen.FontData.ToFont(If(baum?.Font, Control.DefaultFont)), Nothing)
            If baum Is Nothing Then Return
            baum.BildSetzen(Me, aussehen.Image, False)
            baum.BildSetzen(Me, If(Override.SelectedNodeAppearance.Image, aussehen.Image), True)
        End Sub
    End Class

    Public Class NodeEnumerator
        Implements IEnumerator
        Private ReadOnly _liste As TreeNodeCollection
        Private _pos As Integer = -1

        Friend Sub New(liste As TreeNodeCollection)
            _liste = liste
        End Sub

        Public ReadOnly Property Current As UltraTreeNode
            Get
                Return TryCast(_liste(_pos), UltraTreeNode)
            End Get
        End Property

        Private ReadOnly Property CurrentObjekt As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _pos += 1
            Return _pos < _liste.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            _pos = -1
        End Sub
    End Class

    Public Class TreeNodesCollection
        Implements IEnumerable
        Private ReadOnly _liste As TreeNodeCollection

        Friend Sub New(liste As TreeNodeCollection)
            _liste = liste
        End Sub

        Public Function Add(key As String) As UltraTreeNode
            Dim knoten As New UltraTreeNode(key)
            _liste.Add(knoten)
            knoten.Anwenden()
            Return knoten
        End Function

        Public Sub Clear()
            _liste.Clear()
        End Sub

        Public Function GetEnumerator() As NodeEnumerator
            Return New NodeEnumerator(_liste)
        End Function

        Private Function GetEnumeratorObjekt() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' This stub yields at most one item, the active node. In the library, a tree can have several
    ''' selected nodes at once.
    ''' </summary>
    Public Class SelectedNodesCollection
        Implements IEnumerable
        Private ReadOnly _baum As UltraTree

        Friend Sub New(baum As UltraTree)
            _baum = baum
        End Sub

        Public Sub Clear()
            _baum.SelectedNode = Nothing
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return If(_baum.ActiveNode Is Nothing, New UltraTreeNode() {}, {_baum.ActiveNode}).GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' This stub derives from the Windows Forms TreeView, while the library's UltraTree is its own
    ''' control and is not based on TreeView. Inherited TreeView behaviour such as ShowLines,
    ''' ShowPlusMinus and ImageList exists only in this stub.
    ''' </summary>
    Public Class UltraTree
        Inherits TreeView
        Implements ISupportInitialize
        Public Delegate Sub AfterSelectEventHandler(sender As Object, e As SelectEventArgs)
        Public Delegate Sub ScrollEventHandler(sender As Object, e As TreeScrollEventArgs)
        Public Shadows Event AfterSelect As AfterSelectEventHandler
        Public Event Scroll As ScrollEventHandler
        Private Const WM_HSCROLL As Integer = &H114, WM_VSCROLL As Integer = &H115
        Private ReadOnly _nodes As TreeNodesCollection
        Private WithEvents _aussehen As New Appearance
        Private _rahmen As UIElementBorderStyle
        Private _verbinder As NodeConnectorStyle
        Private _doppelklick As Boolean
        Private Shared ReadOnly Bildliste As New Runtime.CompilerServices.ConditionalWeakTable(Of Image, String)

        Public ReadOnly Property Override As New Override
        Public ReadOnly Property SelectedNodes As SelectedNodesCollection
        Public Property HideExpansionIndicators As HideExpansionIndicators
        Public Property ScrollBarLook As UltraWinScrollBar.ScrollBarLook
        Public Property UseAppStyling As Boolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property ViewStyle As ViewStyle

        Public Sub New()
            _nodes = New TreeNodesCollection(MyBase.Nodes)
            SelectedNodes = New SelectedNodesCollection(Me)
            AddHandler Override.Changed, Sub() ShowPlusMinus = Override.ShowExpansionIndicator <> ShowExpansionIndicator.Never
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return _nodes
            End Get
        End Property

        ''' <summary>
        ''' Here the active node and the selected node are the same node. The library keeps
        ''' activation and selection apart.
        ''' </summary>
        Public Property ActiveNode As UltraTreeNode
            Get
                Return TryCast(SelectedNode, UltraTreeNode)
            End Get
            Set(value As UltraTreeNode)
                SelectedNode = value
            End Set
        End Property

        Public Shadows Property TopNode As UltraTreeNode
            Get
                Return TryCast(MyBase.TopNode, UltraTreeNode)
            End Get
            Set(value As UltraTreeNode)
                MyBase.TopNode = value
            End Set
        End Property

        Public Property Appearance As Appearance
            Get
                Return _aussehen
            End Get
            Set(value As Appearance)
                _aussehen = value
                _aussehen?.ApplyTo(Me)
            End Set
        End Property

        Private Sub _aussehen_Changed(sender As Object, e As EventArgs) Handles _aussehen.Changed
            _aussehen.ApplyTo(Me)
        End Sub

        Public Shadows Property BorderStyle As UIElementBorderStyle
            Get
                Return _rahmen
            End Get
            Set(value As UIElementBorderStyle)
                _rahmen = value
                MyBase.BorderStyle = If(value = UIElementBorderStyle.None, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.Fixed3D)
            End Set
        End Property

        Public Property NodeConnectorStyle As NodeConnectorStyle
            Get
                Return _verbinder
            End Get
            Set(value As NodeConnectorStyle)
                _verbinder = value
                ShowLines = value <> NodeConnectorStyle.None
            End Set
        End Property

        ' An image of a node appearance is an index into ImageList or an image; an image is added
        ' to the list once, under a key made from its pixels.
        Friend Sub BildSetzen(knoten As TreeNode, bild As Object, gewaehlt As Boolean)
            Dim schluessel As String = Nothing, index As Integer = -1
            If TypeOf bild Is Image Then
                Dim b = DirectCast(bild, Image)
                If ImageList Is Nothing Then ImageList = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}
                schluessel = Bildliste.GetValue(b, AddressOf BildSchluessel)
                If Not ImageList.Images.ContainsKey(schluessel) Then ImageList.Images.Add(schluessel, b)
            ElseIf bild IsNot Nothing AndAlso IsNumeric(bild) Then
                index = CInt(bild)
            End If
            If gewaehlt Then
                If schluessel IsNot Nothing Then knoten.SelectedImageKey = schluessel Else knoten.SelectedImageIndex = index
            Else
                If schluessel IsNot Nothing Then knoten.ImageKey = schluessel Else knoten.ImageIndex = index
            End If
        End Sub

        Private Shared Function BildSchluessel(bild As Image) As String
            Dim b = TryCast(bild, Bitmap)
            If b Is Nothing Then Return "bild" & bild.GetHashCode()
            Dim summe As Long = b.Width * 31 + b.Height
            For y = 0 To b.Height - 1 Step Math.Max(1, b.Height \ 16)
                For x = 0 To b.Width - 1 Step Math.Max(1, b.Width \ 16)
                    summe = (summe * 31 + b.GetPixel(x, y).ToArgb()) Mod 1000000000039L
                Next
            Next
            Return "bild" & summe
        End Function

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent AfterSelect(Me, New SelectEventArgs())
        End Sub

        ' A double click does not open or close a node whose NodeDoubleClickAction is None.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _doppelklick = e.Clicks > 1
            MyBase.OnMouseDown(e)
            _doppelklick = False
        End Sub

        Private Function DoppelklickGesperrt(knoten As TreeNode) As Boolean
            Return _doppelklick AndAlso TypeOf knoten Is UltraTreeNode AndAlso DirectCast(knoten, UltraTreeNode).Override.NodeDoubleClickAction = NodeDoubleClickAction.None
        End Function

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            If DoppelklickGesperrt(e.Node) Then e.Cancel = True
            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnBeforeCollapse(e As TreeViewCancelEventArgs)
            If DoppelklickGesperrt(e.Node) Then e.Cancel = True
            MyBase.OnBeforeCollapse(e)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If m.Msg = WM_VSCROLL OrElse m.Msg = WM_HSCROLL Then RaiseEvent Scroll(Me, New TreeScrollEventArgs())
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            RaiseEvent Scroll(Me, New TreeScrollEventArgs())
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, so each property set during designer
        ''' initialization takes effect at once.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

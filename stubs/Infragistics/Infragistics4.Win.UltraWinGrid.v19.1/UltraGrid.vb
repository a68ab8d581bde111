' Stand-in for the library Infragistics4.Win.UltraWinGrid.v19.1 (Infragistics.Win.UltraWinGrid): own
' code, not the vendor's. UltraGrid is a Windows Forms DataGridView bound to DataSource; its layout
' (one band with the columns of the data source, and the override settings) is put on the view's
' columns and styles after InitializeLayout and whenever a column setting changes.
Imports System.ComponentModel
Imports Infragistics.Shared

Namespace Infragistics.Win.UltraWinGrid

    Public Class Resources
        Public Shared ReadOnly Property Customizer As New ResourceCustomizer
    End Class

    Public Enum AllowAddNew
        [Default]
        Yes
        No
    End Enum

    Public Enum AllowColMoving
        [Default]
        NotAllowed
    End Enum

    Public Enum AllowColSizing
        [Default]
        None
    End Enum

    Public Enum AllowColSwapping
        [Default]
        NotAllowed
    End Enum

    Public Enum CellClickAction
        [Default]
        RowSelect
    End Enum

    Public Enum ExcludeFromColumnChooser
        [Default]
        [True]
        [False]
    End Enum

    Public Enum FixedHeaderIndicator
        [Default]
        None
    End Enum

    Public Enum HeaderClickAction
        [Default]
        [Select]
        SortMulti
    End Enum

    Public Enum RowConnectorStyle
        [Default]
        Solid
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum SelectType
        [Default]
        None
        [Single]
    End Enum

    Public Enum ViewStyle
        [Default]
        SingleBand
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout
        Friend Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        Friend Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class GroupByBox
        Public Property Hidden As Boolean
    End Class

    ''' <summary>
    ''' AllowGroupBy, AllowColSwapping, FixedHeaderIndicator, SelectTypeCol, WrapHeaderText,
    ''' CardAreaAppearance and RowSelectorAppearance are stored but never read here, unlike
    ''' Infragistics, where they change the grid.
    ''' </summary>
    Public Class UltraGridOverride
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSizing As AllowColSizing
        Public Property AllowColSwapping As AllowColSwapping
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property CellClickAction As CellClickAction
        Public Property FixedHeaderIndicator As FixedHeaderIndicator
        Public Property HeaderClickAction As HeaderClickAction
        Public Property MaxSelectedRows As Integer
        Public Property RowSelectors As DefaultableBoolean
        Public Property SelectTypeCol As SelectType
        Public Property SelectTypeRow As SelectType
        Public Property WrapHeaderText As DefaultableBoolean
        Public Property RowAppearance As New Appearance
        Public Property RowAlternateAppearance As New Appearance
        Public Property SelectedRowAppearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property CardAreaAppearance As New Appearance
        Public Property RowSelectorAppearance As New Appearance
    End Class

    ''' <summary>
    ''' FixedHeaderIndicator on the header and ExcludeFromColumnChooser on the column are stored but
    ''' never read in this stub.
    ''' </summary>
    Public Class ColumnHeader
        Private ReadOnly _spalte As UltraGridColumn
        Private _caption As String, _fixed As Boolean
        Public ReadOnly Property Appearance As New Appearance
        Public Property FixedHeaderIndicator As FixedHeaderIndicator

        Friend Sub New(spalte As UltraGridColumn)
            _spalte = spalte
        End Sub

        Public Property Caption As String
            Get
                Return If(_caption, _spalte.Key)
            End Get
            Set(value As String)
                _caption = value
                _spalte.Grid.Anwenden()
            End Set
        End Property

        Public Property Fixed As Boolean
            Get
                Return _fixed
            End Get
            Set(value As Boolean)
                _fixed = value
                _spalte.Grid.Anwenden()
            End Set
        End Property
    End Class

    Public Class UltraGridColumn
        Private ReadOnly _grid As UltraGrid
        Private _hidden As Boolean, _width As Integer, _format As String, _formatInfo As IFormatProvider
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As ColumnHeader
        Public ReadOnly Property CellAppearance As New Appearance
        Public Property ExcludeFromColumnChooser As ExcludeFromColumnChooser

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return _grid
            End Get
        End Property

        Friend Sub New(grid As UltraGrid, key As String)
            _grid = grid
            Me.Key = key
            Header = New ColumnHeader(Me)
            AddHandler CellAppearance.Changed, Sub() _grid.Anwenden()
        End Sub

        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                _grid.Anwenden()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return If(_width > 0, _width, If(Spalte()?.Width, 0))
            End Get
            Set(value As Integer)
                _width = value
                _grid.Anwenden()
            End Set
        End Property

        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value
                _grid.Anwenden()
            End Set
        End Property

        Public Property FormatInfo As IFormatProvider
            Get
                Return _formatInfo
            End Get
            Set(value As IFormatProvider)
                _formatInfo = value
                _grid.Anwenden()
            End Set
        End Property

        Private Function Spalte() As DataGridViewColumn
            Return If(_grid.Columns.Contains(Key), _grid.Columns(Key), Nothing)
        End Function

        Friend Sub Anwenden()
            Dim sp = Spalte()
            If sp Is Nothing Then Return
            sp.Visible = Not _hidden
            If _width > 0 Then sp.Width = _width
            sp.HeaderText = Header.Caption
            sp.Frozen = Header.Fixed
            sp.DefaultCellStyle.Format = _format
            sp.DefaultCellStyle.FormatProvider = _formatInfo
            If CellAppearance.TextHAlign <> HAlign.Default Then
                sp.DefaultCellStyle.Alignment = CType(Appearance.ToContentAlignment(CellAppearance.TextHAlign, VAlign.Middle, ContentAlignment.MiddleLeft), DataGridViewContentAlignment)
            End If
            sp.SortMode = If(_grid.Einstellung(Function(o) o.HeaderClickAction) = HeaderClickAction.Select, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
        End Sub
    End Class

    Public Class ColumnsCollection
        Inherits ObjectModel.KeyedCollection(Of String, UltraGridColumn)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(item As UltraGridColumn) As String
            Return item.Key
        End Function
    End Class

    Public Class UltraGridBand
        Public ReadOnly Property Columns As New ColumnsCollection
        Public ReadOnly Property Override As New UltraGridOverride
    End Class

    Public Class BandsCollection
        Inherits ObjectModel.Collection(Of UltraGridBand)
    End Class

    ''' <summary>
    ''' Of the layout only Appearance.BackColor, Bands and Override are read. GroupByBox,
    ''' InterBandSpacing, the row connector settings, ScrollBounds, ScrollStyle, UseFixedHeaders and
    ''' ViewStyle are stored and ignored, unlike Infragistics, where they shape the grid.
    ''' </summary>
    Public Class UltraGridLayout
        Public Property Appearance As New Appearance
        Public ReadOnly Property Bands As New BandsCollection
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property InterBandSpacing As Integer
        Public Property RowConnectorColor As Color
        Public Property RowConnectorStyle As RowConnectorStyle
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property UseFixedHeaders As Boolean
        Public Property ViewStyle As ViewStyle
    End Class

    Public Class UltraGridCell
        Private ReadOnly _zelle As DataGridViewCell

        Friend Sub New(zelle As DataGridViewCell)
            _zelle = zelle
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return Convert.ToString(_zelle.FormattedValue)
            End Get
        End Property
    End Class

    Public Class UltraGridRow
        Private ReadOnly _zeile As DataGridViewRow

        Friend Sub New(zeile As DataGridViewRow)
            _zeile = zeile
        End Sub

        Friend ReadOnly Property Zeile As DataGridViewRow
            Get
                Return _zeile
            End Get
        End Property

        Private Function Zelle(spalte As Object) As DataGridViewCell
            If TypeOf spalte Is UltraGridColumn Then spalte = DirectCast(spalte, UltraGridColumn).Key
            If TypeOf spalte Is String Then Return _zeile.Cells(CStr(spalte))
            Return _zeile.Cells(CInt(spalte))
        End Function

        Public ReadOnly Property Cells(spalte As Object) As UltraGridCell
            Get
                Return New UltraGridCell(Zelle(spalte))
            End Get
        End Property

        Public Function GetCellValue(spalte As Object) As Object
            Return Zelle(spalte).Value
        End Function

        ' What is set on the appearance goes onto the row's style.
        Public ReadOnly Property Appearance As Appearance
            Get
                ' Each read returns a new Appearance, so earlier settings do not show on it and
                ' only its fore and back colours reach the row. Infragistics keeps one Appearance
                ' object per row.
                Dim aussehen As New Appearance
                AddHandler aussehen.Changed, Sub()
                                                 If Not aussehen.ForeColor.IsEmpty Then _zeile.DefaultCellStyle.ForeColor = aussehen.ForeColor
                                                 If Not aussehen.BackColor.IsEmpty Then _zeile.DefaultCellStyle.BackColor = aussehen.BackColor
                                             End Sub
                Return aussehen
            End Get
        End Property
    End Class

    Public Class RowsCollection
        Implements IEnumerable
        Private ReadOnly _grid As DataGridView

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.Rows.Count - If(_grid.AllowUserToAddRows, 1, 0)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.Rows.Cast(Of DataGridViewRow)().Where(Function(z) Not z.IsNewRow).Select(Function(z) New UltraGridRow(z)).GetEnumerator()
        End Function
    End Class

    Public Class SelectedRowsCollection
        Private ReadOnly _grid As DataGridView

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.SelectedRows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(_grid.SelectedRows(index))
            End Get
        End Property

        Public Sub Clear()
            _grid.ClearSelection()
        End Sub
    End Class

    Public Class SelectedCellsCollection
        Private ReadOnly _grid As DataGridView

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        ''' <summary>
        ''' Clears the whole selection, rows included, unlike Infragistics, where this clears only
        ''' the selected cells.
        ''' </summary>
        Public Sub Clear()
            _grid.ClearSelection()
        End Sub
    End Class

    Public Class SelectedColsCollection
        Private ReadOnly _grid As DataGridView

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        ''' <summary>
        ''' Clears the whole selection, rows included, unlike Infragistics, where this clears only
        ''' the selected columns.
        ''' </summary>
        Public Sub Clear()
            _grid.ClearSelection()
        End Sub
    End Class

    Public Class Selected
        Public ReadOnly Property Rows As SelectedRowsCollection
        Public ReadOnly Property Cells As SelectedCellsCollection
        Public ReadOnly Property Columns As SelectedColsCollection

        Friend Sub New(grid As DataGridView)
            Rows = New SelectedRowsCollection(grid)
            Cells = New SelectedCellsCollection(grid)
            Columns = New SelectedColsCollection(grid)
        End Sub
    End Class

    Public Class UltraGrid
        Inherits DataGridView
        Public Delegate Sub InitializeLayoutEventHandler(sender As Object, e As InitializeLayoutEventArgs)
        Public Delegate Sub DoubleClickRowEventHandler(sender As Object, e As DoubleClickRowEventArgs)
        Public Event InitializeLayout As InitializeLayoutEventHandler
        Public Event DoubleClickRow As DoubleClickRowEventHandler
        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public ReadOnly Property Selected As Selected
        Public Shadows ReadOnly Property Rows As RowsCollection

        Public Sub New()
            Selected = New Selected(Me)
            Rows = New RowsCollection(Me)
            AllowUserToAddRows = False
            BackgroundColor = SystemColors.Window
        End Sub

        ' A new data source gives a new band with one column per field, then InitializeLayout.
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                MyBase.DataSource = value
                DisplayLayout.Bands.Clear()
                If value Is Nothing Then Return
                ' Only one band is made here, with no child bands for related lists, unlike
                ' Infragistics, which builds a band for each level of hierarchical data.
                Dim band As New UltraGridBand
                For Each feld As PropertyDescriptor In ListBindingHelper.GetListItemProperties(value)
                    band.Columns.Add(New UltraGridColumn(Me, feld.Name))
                Next
                DisplayLayout.Bands.Add(band)
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
                Anwenden()
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Return If(CurrentRow Is Nothing, Nothing, New UltraGridRow(CurrentRow))
            End Get
            Set(value As UltraGridRow)
                CurrentCell = If(value Is Nothing, Nothing, value.Zeile.Cells.Cast(Of DataGridViewCell)().FirstOrDefault(Function(z) z.Visible))
            End Set
        End Property

        Public Property ActiveCell As UltraGridCell
            Get
                Return If(CurrentCell Is Nothing, Nothing, New UltraGridCell(CurrentCell))
            End Get
            Set(value As UltraGridCell)
                ' Setting any cell other than Nothing is ignored in this stub, unlike
                ' Infragistics, where it makes that cell the active one.
                If value Is Nothing Then CurrentCell = Nothing
            End Set
        End Property

        ' The band's override wins over the layout's where it sets a value.
        Friend Function Einstellung(Of T)(wert As Func(Of UltraGridOverride, T)) As T
            If DisplayLayout.Bands.Count > 0 Then
                Dim band = wert(DisplayLayout.Bands(0).Override)
                If Not EqualityComparer(Of T).Default.Equals(band, Nothing) Then Return band
            End If
            Return wert(DisplayLayout.Override)
        End Function

        ' Opaque colours and the font of the layout's appearance, then of the band's, go onto the style.
        Private Sub Farben(stil As DataGridViewCellStyle, aussehen As Func(Of UltraGridOverride, Appearance), Optional auswahl As Boolean = False)
            For Each ueber In {DisplayLayout.Override}.Concat(DisplayLayout.Bands.Select(Function(b) b.Override))
                Dim a = aussehen(ueber)
                If a Is Nothing Then Continue For
                If a.BackColor.A = 255 AndAlso auswahl Then stil.SelectionBackColor = a.BackColor
                If a.ForeColor.A = 255 AndAlso auswahl Then stil.SelectionForeColor = a.ForeColor
                If a.BackColor.A = 255 AndAlso Not auswahl Then stil.BackColor = a.BackColor
                If a.ForeColor.A = 255 AndAlso Not auswahl Then stil.ForeColor = a.ForeColor
                If a.FontData.IsSet AndAlso Not auswahl Then stil.Font = a.FontData.ToFont(If(stil.Font, Font))
            Next
        End Sub

        ' Puts the layout on the view: what the user may do, the row and header colours, the columns.
        Friend Sub Anwenden()
            AllowUserToAddRows = Einstellung(Function(o) o.AllowAddNew) = AllowAddNew.Yes
            AllowUserToDeleteRows = Einstellung(Function(o) o.AllowDelete) <> DefaultableBoolean.False
            Me.ReadOnly = Einstellung(Function(o) o.AllowUpdate) = DefaultableBoolean.False
            RowHeadersVisible = Einstellung(Function(o) o.RowSelectors) <> DefaultableBoolean.False
            AllowUserToOrderColumns = Einstellung(Function(o) o.AllowColMoving) <> AllowColMoving.NotAllowed
            AllowUserToResizeColumns = Einstellung(Function(o) o.AllowColSizing) <> AllowColSizing.None
            If Einstellung(Function(o) o.CellClickAction) = CellClickAction.RowSelect Then SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = Einstellung(Function(o) o.MaxSelectedRows) <> 1 AndAlso Einstellung(Function(o) o.SelectTypeRow) <> SelectType.Single
            If DisplayLayout.Appearance IsNot Nothing AndAlso DisplayLayout.Appearance.BackColor.A = 255 Then BackgroundColor = DisplayLayout.Appearance.BackColor
            Farben(RowsDefaultCellStyle, Function(o) o.RowAppearance)
            Farben(AlternatingRowsDefaultCellStyle, Function(o) o.RowAlternateAppearance)
            Farben(DefaultCellStyle, Function(o) o.SelectedRowAppearance, True)
            Farben(ColumnHeadersDefaultCellStyle, Function(o) o.HeaderAppearance)
            EnableHeadersVisualStyles = ColumnHeadersDefaultCellStyle.BackColor.IsEmpty
            If DisplayLayout.Bands.Count = 0 Then Return
            For Each spalte In DisplayLayout.Bands(0).Columns
                spalte.Anwenden()
            Next
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            Anwenden()
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            If e.RowIndex >= 0 Then RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(New UltraGridRow(MyBase.Rows(e.RowIndex))))
        End Sub
    End Class

End Namespace

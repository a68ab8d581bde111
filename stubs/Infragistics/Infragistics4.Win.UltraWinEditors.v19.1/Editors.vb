' Stand-in for the library Infragistics4.Win.UltraWinEditors.v19.1 (Infragistics.Win.UltraWinEditors):
' own code, not the vendor's. The editors are the Windows Forms text box, check box, combo box and a
' set of radio buttons, with Value and ValueChanged as the forms use them.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinEditors

    ' A text box; an empty box shows NullText, the editor buttons sit at its right side.
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize
        Private ReadOnly _appearance As New AppearanceHolder(Me)
        Private WithEvents _nullTextAppearance As Appearance
        Private WithEvents _buttonsRight As New EditorButtonsCollection
        Private WithEvents _nullLabel As New Label With {.Dock = DockStyle.Fill, .ForeColor = SystemColors.GrayText, .Visible = False}

        Public Event EditorButtonClick As EventHandler(Of EditorButtonEventArgs)
        Public Event ValueChanged As EventHandler

        Public Sub New()
            Controls.Add(_nullLabel)
        End Sub

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property

        Public Property NullText As String
            Get
                Return _nullLabel.Text
            End Get
            Set(value As String)
                _nullLabel.Text = value
                ZeigeNullText()
            End Set
        End Property

        Public Property NullTextAppearance As Appearance
            Get
                Return _nullTextAppearance
            End Get
            Set(value As Appearance)
                _nullTextAppearance = value
                value?.ApplyTo(_nullLabel)
            End Set
        End Property

        Private Sub _nullTextAppearance_Changed(sender As Object, e As EventArgs) Handles _nullTextAppearance.Changed
            _nullTextAppearance.ApplyTo(_nullLabel)
        End Sub

        Private Sub ZeigeNullText()
            _nullLabel.Visible = Text = "" AndAlso NullText <> "" AndAlso Not Focused
            If _nullLabel.Visible Then _nullLabel.SendToBack()
        End Sub

        Private Sub _nullLabel_Click(sender As Object, e As EventArgs) Handles _nullLabel.Click
            Focus()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            ZeigeNullText()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            ZeigeNullText()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            ZeigeNullText()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        ' The text; an empty box gives Nothing.
        Public Property Value As Object
            Get
                Return If(Text = "", Nothing, Text)
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString)
            End Set
        End Property

        Public ReadOnly Property ButtonsRight As EditorButtonsCollection
            Get
                Return _buttonsRight
            End Get
        End Property

        ' Each editor button becomes a flat button docked at the right side.
        Private Sub _buttonsRight_Added(sender As Object, e As EditorButtonEventArgs) Handles _buttonsRight.Added
            ' Only additions are handled, so a button taken out of ButtonsRight stays on the box,
            ' unlike Infragistics, where removing an editor button takes it off the editor.
            Dim eb = e.Button
            Dim knopf As New Button With {.Dock = DockStyle.Right, .FlatStyle = FlatStyle.Flat, .TabStop = False, .Cursor = Cursors.Default, .Width = 22}
            knopf.FlatAppearance.BorderSize = 0
            If TypeOf eb Is EditorButton AndAlso DirectCast(eb, EditorButton).Width > 0 Then knopf.Width = DirectCast(eb, EditorButton).Width
            eb.Appearance?.ApplyTo(knopf)
            If knopf.Image Is Nothing Then knopf.Text = eb.Key
            AddHandler knopf.Click, Sub() RaiseEvent EditorButtonClick(Me, New EditorButtonEventArgs(eb))
            Controls.Add(knopf)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize

        Private ReadOnly _appearance As New AppearanceHolder(Me)

        ''' <summary>
        ''' Read-only in this stub, unlike Infragistics, where an Appearance can also be assigned to
        ''' the editor.
        ''' </summary>
        Public ReadOnly Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
        End Property

        Public WriteOnly Property BackColorInternal As Color
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' A combo box over its DataSource (ValueMember gives Value) or over Items (DataValue gives Value).
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize
        Private WithEvents _items As New ValueListItemsCollection

        Public Event ValueChanged As EventHandler
        Public Event ItemNotInList As EventHandler(Of ValidationErrorEventArgs)

        Private ReadOnly _appearance As New AppearanceHolder(Me)

        ''' <summary>
        ''' Read-only in this stub, unlike Infragistics, where an Appearance can also be assigned to
        ''' the editor.
        ''' </summary>
        Public ReadOnly Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
        End Property

        Public Property LimitToList As Boolean

        Public Shadows ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        Private Sub _items_Changed(sender As Object, e As EventArgs) Handles _items.Changed
            If DataSource IsNot Nothing Then Return
            MyBase.Items.Clear()
            MyBase.Items.AddRange(_items.ToArray())
        End Sub

        ' The value of the chosen entry; when none is chosen the Text, or Nothing in the DropDownList
        ' style. A value set before the list is bound is chosen once it is; binding alone chooses nothing.
        Public Property Value As Object
            Get
                If SelectedIndex < 0 Then Return If(DropDownStyle = ComboBoxStyle.DropDownList, Nothing, Text)
                If DataSource IsNot Nothing Then Return SelectedValue
                Return DirectCast(SelectedItem, ValueListItem).DataValue
            End Get
            Set(value As Object)
                _wert = value
                Anwenden()
            End Set
        End Property
        Private _wert As Object

        Private Sub Anwenden()
            If _wert Is Nothing OrElse IsDBNull(_wert) Then
                SelectedIndex = -1
            ElseIf DataSource IsNot Nothing Then
                SelectedValue = _wert
                ' Mono finds the value by Equals (2 is not 2L), so the entry is also looked up by its text
                For i = 0 To MyBase.Items.Count - 1
                    If SelectedIndex < 0 AndAlso CStr(FilterItemOnProperty(MyBase.Items(i), ValueMember)) = CStr(_wert) Then SelectedIndex = i
                Next
            Else
                SelectedItem = _items.FirstOrDefault(Function(i) Object.Equals(i.DataValue, _wert) OrElse CStr(i.DataValue) = CStr(_wert))
            End If
        End Sub

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            Anwenden()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            Anwenden()
        End Sub

        Protected Overrides Sub OnDisplayMemberChanged(e As EventArgs)
            MyBase.OnDisplayMemberChanged(e)
            Anwenden()
        End Sub

        Protected Overrides Sub OnValueMemberChanged(e As EventArgs)
            MyBase.OnValueMemberChanged(e)
            Anwenden()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            _wert = Value
        End Sub

        ' Text that names no entry: the form decides by RetainFocus whether the focus stays.
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            If Not LimitToList Then Return
            Dim index = FindStringExact(Text)
            If index >= 0 Then
                SelectedIndex = index
                _wert = Value
            Else
                Dim args As New ValidationErrorEventArgs(Text) With {.RetainFocus = True}
                RaiseEvent ItemNotInList(Me, args)
                If Not args.RetainFocus Then Value = DBNull.Value
                e.Cancel = args.RetainFocus
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' One radio button per entry of Items; Value is the DataValue of the checked one.
    Public Class UltraOptionSet
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Private WithEvents _items As New ValueListItemsCollection
        Private ReadOnly _appearance As New AppearanceHolder(Me)
        Private _abstand As Integer

        Public Sub New()
            FlowDirection = FlowDirection.TopDown
        End Sub

        Public ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property ItemSpacingVertical As Integer
            Get
                Return _abstand
            End Get
            Set(value As Integer)
                ' Setting the spacing rebuilds every radio button unchecked, so the chosen Value
                ' is lost, unlike Infragistics, where a spacing change keeps the value.
                _abstand = value
                _items_Changed(Nothing, Nothing)
            End Set
        End Property

        Private Sub _items_Changed(sender As Object, e As EventArgs) Handles _items.Changed
            Controls.Clear()
            For Each eintrag In _items
                Dim knopf As New RadioButton With {.Text = eintrag.DisplayText, .Tag = eintrag, .AutoSize = True, .Margin = New Padding(0, 0, 12, _abstand)}
                AddHandler knopf.CheckedChanged, Sub(s, a) If knopf.Checked Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
                Controls.Add(knopf)
            Next
            _appearance.Apply()
        End Sub

        ''' <summary>Raised when another item becomes the chosen one, by a click or by setting Value.</summary>
        Public Event ValueChanged As EventHandler

        Public Property Value As Object
            Get
                Dim gewaehlt = Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
                Return If(gewaehlt Is Nothing, Nothing, DirectCast(gewaehlt.Tag, ValueListItem).DataValue)
            End Get
            Set(value As Object)
                For Each r In Controls.OfType(Of RadioButton)
                    r.Checked = Object.Equals(DirectCast(r.Tag, ValueListItem).DataValue, value)
                Next
            End Set
        End Property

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

        ''' <summary>
        ''' Stored only, and no border is drawn, unlike Infragistics, which draws the chosen border
        ''' style.
        ''' </summary>
        Public Shadows Property BorderStyle As UIElementBorderStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

' Stand-in for the library Infragistics4.Win.v19.1 (Infragistics.Win): own code, not the vendor's.
' Appearance and FontData hold the look the forms set; ApplyTo puts the plain parts (colours,
' font, image, alignment) on a Windows Forms control.
Imports System.ComponentModel

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default]
        Top
        Middle
        Bottom
    End Enum

    ''' <summary>
    ''' Alpha, GradientStyle and most enums below keep only a few members, while the library's enums
    ''' have more: its Alpha also has Opaque and UseAlphaLevel, and its GradientStyle has further
    ''' styles such as None and Horizontal.
    ''' </summary>
    Public Enum Alpha
        [Default]
        Transparent
    End Enum

    Public Enum GradientStyle
        [Default]
        Vertical
    End Enum

    Public Enum ImageBackgroundOrigin
        [Default]
        Form
    End Enum

    Public Enum ImageBackgroundStyle
        [Default]
        Tiled
    End Enum

    Public Enum TextTrimming
        [Default]
        Word
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
    End Enum

    Public Enum UIElementButtonStyle
        [Default]
        Borderless
        ButtonSoft
        Office2003ToolbarButton
        Office2007RibbonButton
    End Enum

    Public Structure DefaultableInteger
        Public ReadOnly Value As Integer
        Public Sub New(value As Integer)
            Me.Value = value
        End Sub
    End Structure

    <Flags>
    Public Enum DrawPhase
        None = 0
        BeforeDrawFocus = 1
    End Enum

    Public Structure UIElementDrawParams
        ''' <summary>
        ''' This stub's draw params hold only Graphics, while the library's UIElementDrawParams also
        ''' carries the element being drawn, its rectangles and its appearance data.
        ''' </summary>
        Public Graphics As Graphics
    End Structure

    ' A filter a control asks before it draws a phase: DrawElement True means the filter drew it.
    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class FontData
        Public Event Changed As EventHandler
        Private _name As String, _size As Single
        Private _bold, _italic, _underline, _strikeout As DefaultableBoolean

        Private Sub Setze(Of T)(ByRef feld As T, wert As T)
            feld = wert
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                Setze(_name, value)
            End Set
        End Property
        Public Property SizeInPoints As Single
            Get
                Return _size
            End Get
            Set(value As Single)
                Setze(_size, value)
            End Set
        End Property
        Public Property Bold As DefaultableBoolean
            Get
                Return _bold
            End Get
            Set(value As DefaultableBoolean)
                Setze(_bold, value)
            End Set
        End Property
        Public Property Italic As DefaultableBoolean
            Get
                Return _italic
            End Get
            Set(value As DefaultableBoolean)
                Setze(_italic, value)
            End Set
        End Property
        Public Property Underline As DefaultableBoolean
            Get
                Return _underline
            End Get
            Set(value As DefaultableBoolean)
                Setze(_underline, value)
            End Set
        End Property
        Public Property Strikeout As DefaultableBoolean
            Get
                Return _strikeout
            End Get
            Set(value As DefaultableBoolean)
                Setze(_strikeout, value)
            End Set
        End Property
        Public WriteOnly Property BoldAsString As String
            Set(value As String)
                Bold = CType([Enum].Parse(GetType(DefaultableBoolean), value, True), DefaultableBoolean)
            End Set
        End Property
        Public WriteOnly Property ItalicAsString As String
            Set(value As String)
                Italic = CType([Enum].Parse(GetType(DefaultableBoolean), value, True), DefaultableBoolean)
            End Set
        End Property

        Public ReadOnly Property IsSet As Boolean
            Get
                Return _name <> "" OrElse _size > 0 OrElse _bold <> 0 OrElse _italic <> 0 OrElse _underline <> 0 OrElse _strikeout <> 0
            End Get
        End Property

        ' The given font with what this FontData sets changed.
        Public Function ToFont(basis As Font) As Font
            Dim stil As FontStyle = basis.Style
            For Each paar In {Tuple.Create(_bold, FontStyle.Bold), Tuple.Create(_italic, FontStyle.Italic),
                              Tuple.Create(_underline, FontStyle.Underline), Tuple.Create(_strikeout, FontStyle.Strikeout)}
                If paar.Item1 = DefaultableBoolean.True Then stil = stil Or paar.Item2
                If paar.Item1 = DefaultableBoolean.False Then stil = stil And Not paar.Item2
            Next
            Return New Font(If(_name <> "", _name, basis.FontFamily.Name), If(_size > 0, _size, basis.SizeInPoints), stil, GraphicsUnit.Point)
        End Function
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class Appearance
        Public Event Changed As EventHandler
        Private _backColor, _foreColor As Color
        Private _image As Object
        Private _imageHAlign, _textHAlign As HAlign
        Private _imageVAlign, _textVAlign As VAlign
        Private ReadOnly _fontData As New FontData

        Public Sub New()
            AddHandler _fontData.Changed, AddressOf Geaendert
        End Sub

        Private Sub Geaendert(sender As Object, e As EventArgs)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Private Sub Setze(Of T)(ByRef feld As T, wert As T)
            feld = wert
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                Setze(_backColor, value)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                Setze(_foreColor, value)
            End Set
        End Property
        ' An Image, or the index of an image in the owner's image list.
        Public Property Image As Object
            Get
                Return _image
            End Get
            Set(value As Object)
                Setze(_image, value)
            End Set
        End Property
        Public Property ImageHAlign As HAlign
            Get
                Return _imageHAlign
            End Get
            Set(value As HAlign)
                Setze(_imageHAlign, value)
            End Set
        End Property
        Public Property ImageVAlign As VAlign
            Get
                Return _imageVAlign
            End Get
            Set(value As VAlign)
                Setze(_imageVAlign, value)
            End Set
        End Property
        Public Property TextHAlign As HAlign
            Get
                Return _textHAlign
            End Get
            Set(value As HAlign)
                Setze(_textHAlign, value)
            End Set
        End Property
        Public WriteOnly Property TextHAlignAsString As String
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property
        Public WriteOnly Property TextVAlignAsString As String
            Set(value As String)
                Setze(_textVAlign, CType([Enum].Parse(GetType(VAlign), value, True), VAlign))
            End Set
        End Property
        Public ReadOnly Property FontData As FontData
            Get
                Return _fontData
            End Get
        End Property

        ' kept for the designer, not drawn
        Public Property BackColor2 As Color
        Public Property BackColorDisabled As Color
        Public Property BackColorDisabled2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color
        Public Property BorderColor2 As Color
        Public Property BorderColor3DBase As Color
        Public Property ForeColorDisabled As Color
        Public Property ImageBackground As Image
        Public Property ImageBackgroundOrigin As ImageBackgroundOrigin
        Public Property ImageBackgroundStyle As ImageBackgroundStyle
        Public Property TextTrimming As TextTrimming
        Public Property ThemedElementAlpha As Alpha

        ' The image itself: Image as set, or the entry of the image list an index names.
        Public Function GetImage(Optional bilder As ImageList = Nothing) As Image
            If TypeOf _image Is Image Then Return DirectCast(_image, Image)
            If _image IsNot Nothing AndAlso IsNumeric(_image) AndAlso bilder IsNot Nothing AndAlso CInt(_image) < bilder.Images.Count Then Return bilder.Images(CInt(_image))
            Return Nothing
        End Function

        Public Shared Function ToContentAlignment(h As HAlign, v As VAlign, vorgabe As ContentAlignment) As ContentAlignment
            If h = HAlign.Default AndAlso v = VAlign.Default Then Return vorgabe
            Dim spalte As Integer = If(h = HAlign.Default, CInt(Math.Log(vorgabe, 2)) Mod 4, h - 1)
            Dim zeile As Integer = If(v = VAlign.Default, CInt(Math.Log(vorgabe, 2)) \ 4, v - 1)
            Return CType(1 << (zeile * 4 + spalte), ContentAlignment)
        End Function

        ' Puts colours, font, image and alignment on the control; what is not set stays.
        Public Sub ApplyTo(ctl As Control, Optional bilder As ImageList = Nothing)
            If Not _backColor.IsEmpty Then
                Try
                    ctl.BackColor = _backColor
                Catch ex As ArgumentException ' the control takes no transparent colour
                End Try
            End If
            If Not _foreColor.IsEmpty Then ctl.ForeColor = _foreColor
            If _fontData.IsSet Then ctl.Font = _fontData.ToFont(ctl.Font)
            Dim bild = GetImage(bilder)
            If TypeOf ctl Is ButtonBase Then
                Dim knopf = DirectCast(ctl, ButtonBase)
                If bild IsNot Nothing Then knopf.Image = bild
                knopf.ImageAlign = ToContentAlignment(_imageHAlign, _imageVAlign, knopf.ImageAlign)
                knopf.TextAlign = ToContentAlignment(_textHAlign, _textVAlign, knopf.TextAlign)
            ElseIf TypeOf ctl Is Label Then
                Dim lbl = DirectCast(ctl, Label)
                If bild IsNot Nothing Then lbl.Image = bild
                lbl.ImageAlign = ToContentAlignment(_imageHAlign, _imageVAlign, lbl.ImageAlign)
                lbl.TextAlign = ToContentAlignment(_textHAlign, _textVAlign, lbl.TextAlign)
            End If
        End Sub
    End Class

    ' A control's Appearance: put on the control when it is set and each time it changes.
    Public NotInheritable Class AppearanceHolder
        Private ReadOnly _control As Control
        Private WithEvents _appearance As Appearance

        Public Sub New(control As Control)
            _control = control
        End Sub

        Public Property Value As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
                Apply()
            End Set
        End Property

        ' Puts the Appearance on the control again, if one is set.
        Public Sub Apply()
            _appearance?.ApplyTo(_control)
        End Sub

        Private Sub _appearance_Changed(sender As Object, e As EventArgs) Handles _appearance.Changed
            Apply()
        End Sub
    End Class

End Namespace

' Stand-in for the library Infragistics4.Win.UltraWinSchedule.v19.1 (Infragistics.Win.UltraWinSchedule):
' own code, not the vendor's. The calendar combo is the Windows Forms date picker; Format is a
' custom date format, Value the chosen date.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinSchedule

    Public Class UltraCalendarCombo
        Inherits DateTimePicker
        Implements ISupportInitialize
        Private ReadOnly _appearance As New AppearanceHolder(Me)

        Public Shadows Property Value As Object
            Get
                Return MyBase.Value
            End Get
            Set(value As Object)
                ' CDate turns Nothing into Date.MinValue, which DateTimePicker rejects as below
                ' MinDate, so a null value throws in this stub, unlike UltraCalendarCombo, which
                ' takes null when AllowNull is set.
                MyBase.Value = CDate(value)
            End Set
        End Property

        Public Shadows Property Format As String
            Get
                Return CustomFormat
            End Get
            Set(value As String)
                MyBase.Format = DateTimePickerFormat.Custom
                CustomFormat = value
            End Set
        End Property

        ' The date picker selects its date field itself when it gets the focus.
        Public Sub SelectAll()
        End Sub

        Public Property Appearance As Appearance
            Get
                Return _appearance.Value
            End Get
            Set(value As Appearance)
                _appearance.Value = value
            End Set
        End Property

        Public ReadOnly Property DateButtons As New CalendarCombo.DateButtonsCollection
        Public Property AllowNull As Boolean
        Public Property MonthScrollButtonsVisible As DefaultableBoolean
        Public Property YearScrollButtonsVisible As DefaultableBoolean
        Public Property NonAutoSizeHeight As Integer
        Public Property NullDateLabel As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule.CalendarCombo

    Public Class DateButton
        Public Property Caption As String
    End Class

    Public Class DateButtonsCollection
        Inherits Collection(Of DateButton)

        Public Shadows Function Add(button As DateButton) As DateButton
            MyBase.Add(button)
            Return button
        End Function
    End Class

End Namespace

' Stand-in for the Dbi.WinControl control suite: dbiDropDate, a DateTimePicker that holds a date
' with no time part.

Namespace Dbi.WinControl.DropDate

    Public Enum enumMonthFormat
        Name
    End Enum

    ''' <summary>The look of a drop-down, spin or calendar button.</summary>
    Public Class dbiButtonSettings
        Public Property ArrowType As enumArrowType
        Public Property BackColor As Color
        Public Property BackColorTo As Color
        Public Property BorderColor As Color
        Public Property BorderDown As enumBorderType
        Public Property BorderType As enumBorderType
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property OverColor As Color
        Public Property OverColorTo As Color
        Public Property VisualStyle As enumVisualStyle
    End Class

    ''' <summary>The look of the drop-down calendar.</summary>
    Public Class dbiCalendarSettings
        Private ReadOnly _button As New dbiButtonSettings

        Public ReadOnly Property Button As dbiButtonSettings
            Get
                Return _button
            End Get
        End Property

        Public Property BorderColor As Color
        Public Property FillColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property HeaderColor As Color
        Public Property HeaderLine As Boolean
        Public Property HeaderLineColor As Color
        Public Property SelectedBackColor As Color
        Public Property SelectedBorderColor As Color
        Public Property SelectedForeColor As Color
        Public Property TitleBackColor As Color
        Public Property TitleFont As Font
        Public Property TitleForeColor As Color
        Public Property TitleHeight As Integer
        Public Property TodayColor As Color
        Public Property TodayFont As Font
        Public Property TodayFormat As enumTodayFormat
        Public Property WeekendColor As Color
    End Class

    ''' <summary>
    ''' A date picker whose Date has no time part. DateChanged is raised whenever that date
    ''' changes, whether code sets Date or the user picks another day; Text is the date as shown.
    ''' </summary>
    Public Class dbiDropDate
        Inherits DateTimePicker

        Private ReadOnly _calendar As New dbiCalendarSettings
        Private ReadOnly _dropButton As New dbiButtonSettings
        Private ReadOnly _spinButton As New dbiButtonSettings
        Private _lastDate As Date

        Public Event DateChanged As EventHandler

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            CustomFormat = "MMMM d, yyyy"
            Value = Value.Date
            _lastDate = Value.Date
        End Sub

        Public Property [Date] As Date
            Get
                Return Value.Date
            End Get
            Set(value As Date)
                Me.Value = value.Date
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            If Value.Date <> _lastDate Then
                _lastDate = Value.Date
                RaiseEvent DateChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Public ReadOnly Property Calendar As dbiCalendarSettings
            Get
                Return _calendar
            End Get
        End Property

        Public ReadOnly Property DropButton As dbiButtonSettings
            Get
                Return _dropButton
            End Get
        End Property

        Public ReadOnly Property SpinButton As dbiButtonSettings
            Get
                Return _spinButton
            End Get
        End Property

        ''' <summary>
        ''' In this stub, these settings and those held by Calendar, DropButton and SpinButton are
        ''' only stored and never read, so the control looks and acts as a plain DateTimePicker,
        ''' whereas the Dbi.WinControl picker draws its border, buttons and calendar by them.
        ''' </summary>
        Public Property BorderColor As Color
        Public Property BorderType As enumBorderType
        Public Property CalendarWidth As Integer
        Public Property DropVisible As Boolean
        Public Property IncludeDays As Boolean
        Public Property MonthFormat As enumMonthFormat
        Public Property SpinVisible As Boolean
    End Class

End Namespace

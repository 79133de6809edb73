' Stands in for the MonthView ActiveX wrapper of the Windows Common Controls-2
' (AxMSComCtl2.AxMonthView): WinForms' MonthCalendar with one selected date as Value, and DateClick
' raised when the user picks a date.

Namespace AxMSComCtl2

    ' Event data of DateClick; the code reads none of its members.
    Public Class DMonthViewEvents_DateClickEvent
    End Class

    Public Class AxMonthView
        Inherits MonthCalendar
        Implements ISupportInitialize

        Public Event DateClick(ByVal sender As Object, ByVal e As DMonthViewEvents_DateClickEvent)

        Public Sub New()
            MaxSelectionCount = 1
        End Sub

        ''' <summary>
        ''' The state the form's resources give (may be Nothing); nothing of it is used.
        ''' </summary>
        Public Property OcxState As AxHost.State

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Value As Date
            Get
                Return SelectionStart.Date
            End Get
            Set(ByVal value As Date)
                SetDate(value)
            End Set
        End Property

        Protected Overrides Sub OnDateSelected(ByVal drevent As DateRangeEventArgs)
            MyBase.OnDateSelected(drevent)
            RaiseEvent DateClick(Me, New DMonthViewEvents_DateClickEvent)
        End Sub

    End Class

End Namespace

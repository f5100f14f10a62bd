' Puts two settings of the drop-down calendar, week numbers and how many months it shows, on the
' date edit itself, passed straight through to Calendar.
Option Compare Text
Imports C1.Win.C1Input
Friend Class DateEditEx
    Inherits C1DateEdit
    Public Property ShowWeekNumbers() As Boolean

        Get
            Return Me.Calendar.ShowWeekNumbers
        End Get
        Set(ByVal value As Boolean)
            Me.Calendar.ShowWeekNumbers = value
        End Set
    End Property

    Public Property CalendarDimensions() As System.Drawing.Size

        Get
            Return Me.Calendar.CalendarDimensions
        End Get
        Set(ByVal value As System.Drawing.Size)
            Me.Calendar.CalendarDimensions = value
        End Set
    End Property

End Class

' Stand-in for ComponentOne C1.Win.C1Chart (not served by any registry): the chart control type, which the
' program only declares as a designer field.
Namespace C1.Win.C1Chart

    Public Class C1Chart
        Inherits Control
    End Class

End Namespace

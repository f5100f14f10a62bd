Option Compare Text
''' <summary>
''' A total computed from an expression, with its own name, caption and aggregate.
''' </summary>
Public Class ExpressionTotal
    Private _expression As String
    Private _totalname As String
    Private _Caption As String
    Private _aggregate As AggregateEnum
    Private _upto As Boolean


End Class

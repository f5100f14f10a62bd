Option Compare Text
Public Class CrossTotalOn
    Private _Name As String
    Private _Caption As String
    Private _Aggregate As AggregateEnum
    Private _upto As Boolean

    ''' <summary>
    ''' A total of the column by the aggregate (sum when none is given) in each cell.
    ''' </summary>
    Public Sub New(ByVal name As String, Optional ByVal aggregate As AggregateEnum = AggregateEnum.Sum, Optional ByVal caption As String = "")
        _Name = name
        _Aggregate = If(aggregate = AggregateEnum.None, AggregateEnum.Sum, aggregate)
        _Caption = caption
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateEnum
        Get
            Return _Aggregate
        End Get
    End Property

    Public ReadOnly Property Caption() As String
        Get
            Return _Caption
        End Get
    End Property

    ''' <summary>
    ''' Write-only; the flag can be set but not read through this property.
    ''' </summary>
    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

    ''' <summary>
    ''' The part of a column's name that tells the total: its caption, else "上门费用_合计".
    ''' </summary>
    Friend ReadOnly Property ColumnName() As String
        Get
            Return If(_Caption <> "", _Caption, _Name & "_" & TotalOn.AggregateNames(_Aggregate))
        End Get
    End Property

    Friend Function Compute(ByVal rows As IEnumerable(Of System.Data.DataRow), ByVal decimals As Integer) As Object
        Return New TotalOn(_Name, _Aggregate).Compute(rows, decimals)
    End Function

End Class

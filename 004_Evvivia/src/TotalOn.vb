Option Compare Text
Public Class TotalOn
    Private _Name As String
    Private _NewName As String
    Private _NewCaption As String
    Private _Aggregate As AggregateEnum
    Private _upto As Boolean
    ''' <summary>
    ''' Count, Value and TempCountCol are Friend fields, so any class in the assembly can change
    ''' them.
    ''' </summary>
    Friend Count As Integer
    Friend Value As Double
    Friend TempCountCol As String

    ''' <summary>
    ''' A total of the column by the aggregate (sum when none is given).
    ''' </summary>
    Public Sub New(ByVal name As String, Optional ByVal aggregate As AggregateEnum = AggregateEnum.Sum, Optional ByVal caption As String = "")
        _Name = name
        _Aggregate = If(aggregate = AggregateEnum.None, AggregateEnum.Sum, aggregate)
        _NewCaption = caption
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
            Return _NewCaption
        End Get
    End Property

    ''' <summary>
    ''' Stored unchanged; no check for empty or duplicate names.
    ''' </summary>
    Public WriteOnly Property NewName() As String
        Set(ByVal value As String)
            _NewName = value
        End Set
    End Property

    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

    Friend Shared ReadOnly AggregateNames As String() = {"", "合计", "计数", "平均", "最大", "最小"}

    ''' <summary>
    ''' The result's column: the new name, else the column's name with the aggregate ("上门费用_合计").
    ''' </summary>
    Friend ReadOnly Property ColumnName() As String
        Get
            Return If(_NewName <> "", _NewName, _Name & "_" & AggregateNames(_Aggregate))
        End Get
    End Property

    ''' <summary>
    ''' The aggregate over the rows: count counts the rows with a value, the others take the values
    ''' that are numbers; DBNull when none is.
    ''' </summary>
    Friend Function Compute(ByVal rows As IEnumerable(Of System.Data.DataRow), ByVal decimals As Integer) As Object
        Dim values As List(Of Object) = rows.Select(Function(r) r(_Name)).Where(Function(v) Not IsDBNull(v)).ToList()
        Count = values.Count
        If _Aggregate = AggregateEnum.Count Then Return Count
        Dim numbers As List(Of Double) = values.Where(Function(v) IsNumeric(v)).Select(Function(v) CDbl(v)).ToList()
        If numbers.Count = 0 Then Return If(_Aggregate = AggregateEnum.Sum, CObj(0.0), DBNull.Value)
        Select Case _Aggregate
            Case AggregateEnum.Average : Value = Math.Round(numbers.Average(), decimals)
            Case AggregateEnum.Max : Value = numbers.Max()
            Case AggregateEnum.Min : Value = numbers.Min()
            Case Else : Value = numbers.Sum()
        End Select
        Return Value
    End Function

End Class
